using GateWayLogic.DTO;
using GateWayLogic.Logic;
using Xunit;

namespace GateWayLogic.Tests
{
    public class ConnectorTests
    {
        private static RechargeAndGatewayDTO Dto(string url, string type) => new RechargeAndGatewayDTO
        {
            URL = url, UserName = "user1", Password = "pw1", MobileNo = "9876543210", Amount = "10", Transid = "T1",
            RechargeType = type, ServiceName = "airtel", GoApiKey = "key1", StaffName = "staff1"
        };

        [Fact]
        public void BrasatixSendsTheRechargeAsAQueryAndReturnsTheReply()
        {
            using (var provider = new Provider { Reply = "Success T1" })
            {
                var response = new Brasatix().doRecharge(Dto(provider.Url + "api?", "1"));
                Assert.Equal("Mob=user1&message=Rr+airtel+9876543210+10+pw1&myTxId=T1", provider.LastQuery);
                Assert.Equal("Success T1", response.ResponseText);
                Assert.Equal(provider.Url + "api?" + provider.LastQuery, response.RequestUrl);
            }
        }
    }
}
