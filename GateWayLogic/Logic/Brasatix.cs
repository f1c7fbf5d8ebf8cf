using System;
using GateWayLogic.DTO;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    /// <summary>
    /// Recharge connector that sends the order as one space-separated text command in the "message"
    /// query parameter, in the form "Rr operator number amount password" for RechargeType "1".
    /// </summary>
    public class Brasatix : IdoRecharge
    {
        /// <summary>
        /// Every value is percent-escaped, so a space or "+" inside a value cannot split the
        /// message into extra words or start a new query parameter.
        /// </summary>
        private static string EncodeValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }

        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            // Starts empty so the catch block can report an empty RequestUrl when the failure
            // happens before any address is built.
            string sendingUrl = "";
            try
            {
                if (objrchg.RechargeType == "1")
                {
                    // The literal "+" between words reaches the provider as a space, while "+"
                    // inside a value is escaped to %2B. URL must already end with "?" or "&",
                    // because "Mob=" is appended straight after it.
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=Rr+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }
                else if (objrchg.RechargeType == "2")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=STV+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }
                else if (objrchg.RechargeType == "3")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=DTH+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }
                else if (objrchg.RechargeType == "4")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=PP+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }
                else if (objrchg.RechargeType == "5")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=BP+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }

                RechargeResponseDTO response = new RechargeResponseDTO();
                // Type "6" never sends anything and returns an empty response. Any other type not
                // matched above still reaches WebRequest.Create with an empty address, which
                // throws, so the caller gets the not-connected reply.
                if (objrchg.RechargeType != "6")
                {
                    WebRequest request = WebRequest.Create(sendingUrl);
                    request.Method = "GET";

                    // An HTTP error status also throws here and ends in the not-connected
                    // reply, so the provider's error body is never returned.
                    HttpWebResponse wResponse = (HttpWebResponse)request.GetResponse();
                    Stream dataStream = wResponse.GetResponseStream();
                    StreamReader reader = new StreamReader(dataStream);

                    string responseFromServer = reader.ReadToEnd();

                    reader.Close();
                    dataStream.Close();
                    response.ResponseText = responseFromServer;
                    response.RequestUrl = sendingUrl;
                }
                return response;
            }
            catch (Exception ex)
            {
                // Every failure, including a bad address or a timeout, returns this text with the
                // exception's message, so the caller can tell an unreachable provider from a timeout.
                RechargeResponseDTO response1 = new RechargeResponseDTO();
                response1.RequestUrl = sendingUrl;
                response1.ResponseText = "Remote Server not Connected: " + ex.Message;
                return response1;
            }
        }
    }
}
