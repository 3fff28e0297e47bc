namespace serialport
{
    /// <summary>
    /// 把串口收到的数据交给界面显示
    /// </summary>
    public delegate void DeleUpdateTextBox(string text);
}
