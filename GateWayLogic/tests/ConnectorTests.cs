/*
 * Runs each connector against a local Provider listener and checks the HTTP method, a fragment of
 * what it sent and the reply it returns. Further facts check that an unknown operator and recharge
 * types 6 and 9 send nothing, and that an unreachable address yields a failure text with a reason.
 */
using System.Collections.Generic;
using GateWayLogic.DTO;
using GateWayLogic.Logic;
using Xunit;

namespace GateWayLogic.Tests
{
    public class ConnectorTests
    {
        /// <summary>
        /// Fixed values user1, pw1, 9876543210, 10 and T1 reappear in each expected fragment below.
        /// </summary>
        private static RechargeAndGatewayDTO Dto(string url, string type, string service = "airtel") => new RechargeAndGatewayDTO
        {
            URL = url, UserName = "user1", Password = "pw1", MobileNo = "9876543210", Amount = "10", Transid = "T1",
            RechargeType = type, ServiceName = service, GoApiKey = "key1", StaffName = "staff1"
        };

        /// <summary>
        /// Each row holds a connector, the method the provider must see and a fragment expected in
        /// the query for GET or in the body for POST.
        /// </summary>
        public static IEnumerable<object[]> Connectors() => new[]
        {
            new object[] { new Bonrixtest(), "GET", "username=user1&password=pw1&name=DealerUserabc&service=airtel&amount=10&mobileno=9876543210" },
            new object[] { new Brasatix(), "GET", "Mob=user1&message=Rr+airtel+9876543210+10+pw1&myTxId=T1" },
            new object[] { new BrasatixDesktop(), "GET", "Mob=user1&message=Rr+airtel+9876543210+10+pw1&myTxId=T1&source=api" },
            new object[] { new BrasatixWebApi(), "GET", "Mob=user1&message=Rr+airtel+9876543210+10+pw1&myTxId=T1&source=API" },
            new object[] { new BrasatixLanbedex(), "GET", "Mob=user1&message=Rr+airtel+9876543210+10+pw1&myTxId=T1" },
            new object[] { new CyberPlate(), "GET", "Mob=user1&message=Rr%20airtel%209876543210%2010%20pw1%20T1" },
            new object[] { new GoProcessing(), "GET", "goid=user1&apikey=key1&rtype=xml&msisdn=9876543210&operator_code=28&amount=10&client_transid=T1&service_family=1&apimode=live" },
            new object[] { new joinRecharge(), "POST", "reseller_id=user1" },
            new object[] { new PreRecharge(), "GET", "NumbertoRecharge=9876543210&amount=10" },
            new object[] { new ecxpress(), "GET", "uid=user1&pwd=pw1&mobileno=9876543210&amt=10" },
            new object[] { new smsachariya(), "POST", "uid=user1&pin=pw1&number=9876543210&circle=All" },
            new object[] { new SmsAchariya_Lapu(), "POST", "uid=user1&pin=pw1&number=9876543210&circle=All" },
        };

        [Theory]
        [MemberData(nameof(Connectors))]
        public void EachConnectorSendsThePrepaidRechargeAndReturnsTheProvidersReply(IdoRecharge connector, string method, string sent)
        {
            using (var provider = new Provider { Reply = "Success T1" })
            {
                // The URL ends in "api?", so the connector's parameters follow directly; type 1 is
                // the recharge each row expects.
                var response = connector.doRecharge(Dto(provider.Url + "api?", "1"));
                // Provider records method, query and body before writing its reply, so they are
                // set once doRecharge has that reply.
                Assert.Equal(method, provider.LastMethod);
                Assert.Contains(sent, method == "GET" ? provider.LastQuery : provider.LastBody);
                Assert.Equal("Success T1", response.ResponseText);
            }
        }

        [Fact]
        public void AnUnknownOperatorMakesNoCallAndSaysItIsNotAvailable()
        {
            using (var provider = new Provider())
            {
                // Service nosuchoperator must make each of these connectors answer with text
                // containing "not available".
                foreach (IdoRecharge connector in new IdoRecharge[] { new GoProcessing(), new joinRecharge(), new PreRecharge(), new ecxpress(), new smsachariya(), new SmsAchariya_Lapu() })
                    Assert.Contains("not available", connector.doRecharge(Dto(provider.Url + "api?", "1", "nosuchoperator")).ResponseText);
                // The counter staying at zero shows the operator check happens before any request
                // is sent.
                Assert.Equal(0, provider.Requests);
            }
        }

        [Fact]
        public void ATypeWithNoBranchOrAnUnreachableProviderGetsTheFailureWithItsReasonAndTypeSixSendsNothing()
        {
            using (var provider = new Provider())
            {
                // Type 9 yields the connection-failure text followed by a non-empty reason, yet no
                // request reaches the listener.
                Assert.Matches("^Remote Server not Connected: .", new Brasatix().doRecharge(Dto(provider.Url + "api?", "9")).ResponseText);
                var sixth = new Brasatix().doRecharge(Dto(provider.Url + "api?", "6"));
                Assert.Null(sixth.ResponseText);
                Assert.Equal(0, provider.Requests);
            }
            // Port 1 on loopback has no listener, so each of these connectors must report the
            // connection failure with a reason.
            foreach (IdoRecharge connector in new IdoRecharge[] { new Bonrixtest(), new Brasatix(), new BrasatixDesktop(), new BrasatixWebApi(), new BrasatixLanbedex(), new PreRecharge(), new ecxpress(), new smsachariya(), new SmsAchariya_Lapu() })
                Assert.Matches("^Remote Server not Connected: .", connector.doRecharge(Dto("http://127.0.0.1:1/api?", "1")).ResponseText);
            // Even on failure, RequestUrl carries the URL with the parameters appended.
            Assert.StartsWith("http://127.0.0.1:1/api?username=", new Bonrixtest().doRecharge(Dto("http://127.0.0.1:1/api?", "1")).RequestUrl);
        }
    }
}
