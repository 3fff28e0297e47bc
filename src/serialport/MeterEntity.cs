/*
 * Plain holder for one meter's address, IMEI and CIMI strings, with no validation.
 */
namespace serialport
{
    /// <summary>
    /// 表信息（表地址、IMEI、CIMI），表信息列表的一行
    /// </summary>
    public class MeterEntity
    {
        public string MeterAddr { get; set; }
        public string IMEI { get; set; }
        public string CIMI { get; set; }
    }
}
