/*
 * Turns a recharge request into one GET call to a provider that takes numeric operator codes, and
 * returns the raw XML reply with the address used. doRecharge first maps RechargeType to a service
 * family, then maps ServiceName within that family to an operator code. An unknown type or
 * operator returns a Failed XML reply at once, and nothing is sent. Only types "1", "2", "3" and
 * "8" build an address; "3" sends the number as a customer id and the others send it as a mobile
 * number. Any exception is reported as a Pending XML reply.
 */
using System;
using GateWayLogic.DTO;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    public class GoProcessing : IdoRecharge
    {
        private object threadlock = new object();

        /// <summary>
        /// Percent-encodes the text form of a value so it can sit inside one query parameter
        /// without breaking the address.
        /// </summary>
        private static string EncodeValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }

        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            string sendingUrl = "";

            try
            {
                RechargeResponseDTO  response = new RechargeResponseDTO();
                // proCode has no initializer. Every branch below either sets it or returns, which
                // the compiler requires before it is used in the address, so any new branch must
                // do the same.
                string proCode;
                // The service family is "1" for types "1" and "2", "2" for type "3" and "3" for
                // type "8", and it is sent as service_family.
                string serviceFamily = "";
                
                if (objrchg.RechargeType == "1")
                {
                    serviceFamily = "1";
                    // Each comparison ignores case and needs the whole name to match, so
                    // "Reliance" and "RelianceCDMA" never overlap and the order of the checks does
                    // not matter. A null ServiceName throws and ends in the Pending reply.
                    if (objrchg.ServiceName.Equals("aircel", StringComparison.InvariantCultureIgnoreCase)) proCode = "1";
                    else if (objrchg.ServiceName.Equals("airtel", StringComparison.InvariantCultureIgnoreCase)) proCode = "28";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase)) proCode = "3";
                    else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase)) proCode = "5";
                    else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase)) proCode = "8";
                    else if (objrchg.ServiceName.Equals("LoopMobile", StringComparison.InvariantCultureIgnoreCase)) proCode = "9";
                    else if (objrchg.ServiceName.Equals("MTS", StringComparison.InvariantCultureIgnoreCase)) proCode = "10";
                    else if (objrchg.ServiceName.Equals("MTNL", StringComparison.InvariantCultureIgnoreCase)) proCode = "6";
                    else if (objrchg.ServiceName.Equals("RelianceCDMA", StringComparison.InvariantCultureIgnoreCase)) proCode = "12";
                    else if (objrchg.ServiceName.Equals("Reliance", StringComparison.InvariantCultureIgnoreCase)) proCode = "13";
                    else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase)) proCode = "17";
                    else if (objrchg.ServiceName.Equals("TataIndicom", StringComparison.InvariantCultureIgnoreCase)) proCode = "18";
                    else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase)) proCode = "19";
                    else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase)) proCode = "22";
                    else
                    {
                        // This Failed reply uses the placeholder trans_id 1000 and is returned
                        // before any address is built, so RequestUrl is not set on it.
                        response.ResponseText = "<nodes><status>Failed</status><trans_id>1000</trans_id><Message>recharge for this service is not available on lanbedex Recharge.</Message></nodes>";
                        return response;
                    }
                }
                else if (objrchg.RechargeType == "2")
                {
                    serviceFamily = "1";
                    // Special-tariff types use their own operator codes, so the same operator gets
                    // a different code here than under type "1" (BSNL is 3 there and 24 here).
                    if (objrchg.ServiceName.Equals("docomo", StringComparison.InvariantCultureIgnoreCase)) proCode = "25";
                    else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase)) proCode = "26";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase)) proCode = "24";
                    else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase)) proCode = "27";
                    else if (objrchg.ServiceName.Equals("MTNL", StringComparison.InvariantCultureIgnoreCase)) proCode = "7";
                    else
                    {
                        response.ResponseText = "<nodes><status>Failed</status><trans_id>1000</trans_id><Message>recharge for this service is not available on lanbedex Recharge.</Message></nodes>";
                        return response;
                    }
                }
                else if (objrchg.RechargeType == "3")
                {
                    serviceFamily = "2";
                    if (objrchg.ServiceName.Equals("RelianceBigTv", StringComparison.InvariantCultureIgnoreCase)) proCode = "3";
                    else if (objrchg.ServiceName.Equals("AirtelDTH", StringComparison.InvariantCultureIgnoreCase)) proCode = "5";
                    else if (objrchg.ServiceName.Equals("TataSky", StringComparison.InvariantCultureIgnoreCase)) proCode = "1";
                    else if (objrchg.ServiceName.Equals("DishTV", StringComparison.InvariantCultureIgnoreCase)) proCode = "2";
                    else if (objrchg.ServiceName.Equals("SunDirect", StringComparison.InvariantCultureIgnoreCase)) proCode = "6";
                    else if (objrchg.ServiceName.Equals("VideoconD2H", StringComparison.InvariantCultureIgnoreCase)) proCode = "4";
                    else
                    {
                        response.ResponseText = "<nodes><status>Failed</status><trans_id>1000</trans_id><Message>dth recharge for this service is not available on lanbedex Recharge.</Message></nodes>";
                        return response;
                    }
                }
                
                else if (objrchg.RechargeType == "8")
                {
                    serviceFamily = "3";
                    if (objrchg.ServiceName.Equals("TataPhotonPlus", StringComparison.InvariantCultureIgnoreCase)) proCode = "56";
                    else if (objrchg.ServiceName.Equals("TataPhotonWhiz", StringComparison.InvariantCultureIgnoreCase)) proCode = "57";
                    else if (objrchg.ServiceName.Equals("RelianceNetConnectPlus", StringComparison.InvariantCultureIgnoreCase)) proCode = "52";
                    else if (objrchg.ServiceName.Equals("RelianceNetConnect3G", StringComparison.InvariantCultureIgnoreCase)) proCode = "51";
                    else if (objrchg.ServiceName.Equals("RelianceNetConnect1X", StringComparison.InvariantCultureIgnoreCase)) proCode = "53";
                    else if (objrchg.ServiceName.Equals("MTSMBrowse", StringComparison.InvariantCultureIgnoreCase)) proCode = "55";
                    else if (objrchg.ServiceName.Equals("MTSMblaze", StringComparison.InvariantCultureIgnoreCase)) proCode = "54";
                    else
                    {
                        response.ResponseText = "<nodes><status>Failed</status><trans_id>1000</trans_id><Message>datacard recharge for this service is not available on lanbedex Recharge.</Message></nodes>";
                        return response;
                    }
                }
                else
                {
                    // Every type other than "1", "2", "3" and "8", including "4" and "6", ends
                    // here without a request.
                    response.ResponseText = "<nodes><status>Failed</status><trans_id>1000</trans_id><Message>recharge for this service is not available on lanbedex Recharge.</Message></nodes>";
                    return response;
                }


                if (objrchg.RechargeType == "1" || objrchg.RechargeType == "2" || objrchg.RechargeType == "8")
                {
                    // Example: type "2" with "bsnl" gives msisdn set to the encoded number,
                    // operator_code=24 and service_family=1. The reply format and apimode are
                    // fixed to xml and live.
                    sendingUrl = objrchg.URL + "goid=" + EncodeValue(objrchg.UserName) + "&apikey=" + EncodeValue(objrchg.GoApiKey) + "&rtype=xml&msisdn=" + EncodeValue(objrchg.MobileNo) + "&operator_code=" + proCode + "&amount=" + EncodeValue(objrchg.Amount) + "&client_transid=" + EncodeValue(objrchg.Transid) + "&service_family=" + serviceFamily + "&apimode=live";
                }
                else if (objrchg.RechargeType == "3")
                {
                    // Example: type "3" with "tatasky" gives custid set to the encoded number,
                    // operator_code=1 and service_family=2.
                    sendingUrl = objrchg.URL + "goid=" + EncodeValue(objrchg.UserName) + "&apikey=" + EncodeValue(objrchg.GoApiKey) + "&rtype=xml&custid=" + EncodeValue(objrchg.MobileNo) + "&operator_code=" + proCode + "&amount=" + EncodeValue(objrchg.Amount) + "&client_transid=" + EncodeValue(objrchg.Transid) + "&service_family=" + serviceFamily + "&apimode=live";
                }

                // Only types "1", "2", "3" and "8" get this far, and each of them has set
                // sendingUrl in one of the two branches above.
                if (sendingUrl != null)
                {
                    WebRequest request = WebRequest.Create(sendingUrl);
                    request.Method = "GET";
                    request.ContentType = "text/xml";
                    request.Headers.Add("Accept-Language", "en-us\r\n");
                    request.Headers.Add("UA-CPU", "x86 \r\n");
                    request.Headers.Add("Cache-Control", "no-cache\r\n");

                    // GetResponse also throws for a non-success HTTP status, so the provider's
                    // error body goes to the catch and never reaches ResponseText.
                    HttpWebResponse wResponse = (HttpWebResponse)request.GetResponse();
                    Stream dataStream = wResponse.GetResponseStream();
                    StreamReader reader = new StreamReader(dataStream);

                    string responseFromServer = reader.ReadToEnd();
                    // The reply is stored exactly as read. Its status is not parsed here, so the
                    // caller must read the XML to learn the outcome.
                    response.ResponseText = responseFromServer;
                    response.RequestUrl = sendingUrl;

                    reader.Close();
                    dataStream.Close();
                    wResponse.Close();
                }
                return response;
            }
            catch (Exception ex)
            {
                RechargeResponseDTO response1 = new RechargeResponseDTO();
                // Every exception gets Pending, not Failed, with trans_id 1000. This includes one
                // raised before sending, such as a null ServiceName. The exception's message is
                // dropped, unlike in the Brasatix connectors, which append it.
                response1.ResponseText = "<nodes><status>Pending</status><trans_id>1000</trans_id><Message>Remote Server not Connected.</Message></nodes>";
                response1.RequestUrl = sendingUrl;
                return response1;
            }
        }
    }
}
