namespace serialport
{
    /// <summary>
    /// 工作模式
    /// </summary>
    public enum WorkMode
    {
        Normal
    }
}
