using System;
using GateWayLogic.DTO;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    /// <summary>
    /// Sends plain username, password, service, amount and mobile-number parameters with a fixed
    /// name value. RechargeType is checked only to skip type "6".
    /// </summary>
    public class Bonrixtest : IdoRecharge
    {
        private static string EncodeValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }

        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            // Declared outside the try so the catch can report the address it was sending.
            string sendingUrl = "";
            try
            {
                // Transid is never sent, so the provider cannot match its reply back to the order.
                // URL must end with "?" or "&".
                sendingUrl = objrchg.URL + "username=" + EncodeValue(objrchg.UserName) + "&password=" + EncodeValue(objrchg.Password) + "&name=DealerUserabc&service=" + EncodeValue(objrchg.ServiceName) + "&amount=" + EncodeValue(objrchg.Amount) + "&mobileno=" + EncodeValue(objrchg.MobileNo);

                RechargeResponseDTO response = new RechargeResponseDTO();
                if (objrchg.RechargeType != "6")
                {


                    WebRequest request = WebRequest.Create(sendingUrl);
                    request.Method = "GET";

                    HttpWebResponse wResponse = (HttpWebResponse)request.GetResponse();
                    Stream dataStream = wResponse.GetResponseStream();
                    StreamReader reader = new StreamReader(dataStream);

                    string responseFromServer = reader.ReadToEnd();

                    reader.Close();
                    dataStream.Close();
                    // RequestUrl is not set on success, unlike the other connectors.
                    response.ResponseText = responseFromServer;
                }
                return response;
            }
            catch (Exception ex)
            {
                // Any exception, including an HTTP error status, gives this text with the
                // exception's message and the request address.
                RechargeResponseDTO response1 = new RechargeResponseDTO();
                response1.RequestUrl = sendingUrl;
                response1.ResponseText = "Remote Server not Connected: " + ex.Message;
                return response1;
            }
        }
    }
}
