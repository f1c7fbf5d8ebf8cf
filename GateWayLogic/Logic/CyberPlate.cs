/*
 * Sends one recharge to a remote gateway as an HTTP GET and returns the gateway's raw reply text
 * in a RechargeResponseDTO. doRecharge escapes each request field through EncodeQueryValue. For
 * any RechargeType but "6" it reads the whole reply into ResponseText. Any exception comes back as
 * a response holding its message and the URL tried.
 */
using GateWayLogic.DTO;
using System;
using System.Web;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    public class CyberPlate : IdoRecharge
    {
        #region IdoRecharge Members
        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            string url = "";
            try
            {
                // The query is appended directly to objrchg.URL, so that base must already end
                // with the query's ? or &. The spaces between message fields stay raw and only the
                // field values are escaped; e.g. ServiceName Airtel, MobileNo 12345 and Amount 10
                // give message=Rr Airtel 12345 10 followed by the password and transaction id.
                url = objrchg.URL + "Mob=" + EncodeQueryValue(objrchg.UserName) + "&message=Rr " + EncodeQueryValue(objrchg.ServiceName) + " " + EncodeQueryValue(objrchg.MobileNo) + " " + EncodeQueryValue(objrchg.Amount) + " " + EncodeQueryValue(objrchg.Password) + " " + EncodeQueryValue(objrchg.Transid);
                RechargeResponseDTO trnsResponse = new RechargeResponseDTO();
                // Type "6" sends nothing and returns an empty response.
                if (objrchg.RechargeType != "6")
                {
                    if (url != null)
                    {
                        WebRequest request = WebRequest.Create(url);
                        //operation timeout
                        request.Timeout = 40000;
                        request.Method = "GET";
                        HttpWebResponse response = (HttpWebResponse)request.GetResponse();

                        //Get the stream associated with the response.
                        Stream receiveStream = response.GetResponseStream();

                        //Pipes the stream to a higher level stream reader with the required encoding format. 
                        StreamReader readStream = new StreamReader(receiveStream);
                        trnsResponse.ResponseText = readStream.ReadToEnd();
                        readStream.Close();
                        receiveStream.Close();
                    }
                    
                }
                return trnsResponse;
               
            }
            catch (Exception e)
            {
                RechargeResponseDTO trnsResponse = new RechargeResponseDTO();
                // Unlike the other adapters, only the exception's own message is returned, so timeouts
                // and HTTP errors can be told apart.
                trnsResponse.ResponseText = e.Message;
                // url is still empty here if the failure came before it was built.
                trnsResponse.RequestUrl = url;
                return trnsResponse;
            }
        }
        #endregion

        private static string EncodeQueryValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }
       
    }
}
