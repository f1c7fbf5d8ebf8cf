namespace GateWayLogic.DTO
{
    /// <summary>What the library's caller hands a connector: the provider's address and account, and the recharge.</summary>
    public class RechargeAndGatewayDTO
    {
        public string URL { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
        public string MobileNo { get; set; }
        public string Amount { get; set; }
        public string Transid { get; set; }
        public string RechargeType { get; set; }
        public string ServiceName { get; set; }
        public string GoApiKey { get; set; }
        public string StaffName { get; set; }
    }

    /// <summary>The provider's reply and the request that got it.</summary>
    public class RechargeResponseDTO
    {
        public string ResponseText { get; set; }
        public string RequestUrl { get; set; }
    }
}
