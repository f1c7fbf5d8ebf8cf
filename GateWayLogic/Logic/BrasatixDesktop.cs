using System;
using GateWayLogic.DTO;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    /// <summary>
    /// Same command format as Brasatix, with "&amp;source=api" appended to every request.
    /// </summary>
    public class BrasatixDesktop : IdoRecharge
    {
        private static string EncodeValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }

        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            // Stays empty if building the address throws, and that empty value is what the catch
            // block reports.
            string sendingUrl = "";

            try
            {
                if (objrchg.RechargeType == "1")
                {
                    // The source tag is lowercase here and uppercase in BrasatixWebApi. This is the
                    // only difference between the two classes, so keep it if the provider matches
                    // it case-sensitively.
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=Rr+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=api";
                }
                else if (objrchg.RechargeType == "2")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=STV+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=api";
                }
                else if (objrchg.RechargeType == "3")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=DTH+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=api";
                }
                else if (objrchg.RechargeType == "4")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=PP+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=api";
                }
                else if (objrchg.RechargeType == "5")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=BP+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=api";
                }

                RechargeResponseDTO response = new RechargeResponseDTO();
                // Type "6" skips the call. Unmatched types other than "6" reach WebRequest.Create
                // with an empty address and end in the catch block.
                if (objrchg.RechargeType != "6")
                {
                    WebRequest request = WebRequest.Create(sendingUrl);
                    request.Method = "GET";

                    // A non-success HTTP status throws here, so the caller sees the not-connected
                    // text and the exception's message instead of the provider's reply.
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
                // This text and the exception's message are returned for every exception type,
                // including errors that happen before any request is sent.
                RechargeResponseDTO response1 = new RechargeResponseDTO();
                response1.RequestUrl = sendingUrl;
                response1.ResponseText = "Remote Server not Connected: " + ex.Message;
                return response1;
            }
        }
    }
}
