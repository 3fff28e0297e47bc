namespace serialport
{
    /// <summary>
    /// 界面上输入的参数
    /// </summary>
    public class PramsValue
    {
    }
}
