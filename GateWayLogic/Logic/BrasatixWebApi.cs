/*
 * Builds one GET query from the order's fields, picks the command keyword from RechargeType ("1"
 * Rr, "2" STV, "3" DTH, "4" PP, "5" BP), sends it and returns the provider's reply text with the
 * address used. The address is kept in sendingUrl so the success path and the catch block can both
 * report it.
 */
using System;
using GateWayLogic.DTO;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    /// <summary>
    /// Same command format as Brasatix, with "&amp;source=API" in uppercase appended to every
    /// request.
    /// </summary>
    public class BrasatixWebApi : IdoRecharge
    {
        /// <summary>
        /// Convert.ToString turns a null value into an empty string before escaping, so a missing
        /// field leaves an empty slot in the message. A value like "a b+c" becomes "a%20b%2Bc".
        /// </summary>
        private static string EncodeValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }

        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            // The catch block reports this value, so it stays empty when building the address
            // throws.
            string sendingUrl = "";
            try
            {
                if (objrchg.RechargeType == "1")
                {
                    // Only the source tag's case sets this apart from BrasatixDesktop. URL must end
                    // with "?" or "&" for "Mob=" to start a parameter.
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=Rr+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=API";
                }
                else if (objrchg.RechargeType == "2")
                {
                    // With ServiceName "x", MobileNo "123", Amount 10 and Password "pw", the
                    // message reaches the provider as "STV x 123 10 pw".
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=STV+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=API";
                }
                else if (objrchg.RechargeType == "3")
                {
                    // This class uses the keyword "DTH", while BrasatixLanbedex sends "DT" for the
                    // same type.
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=DTH+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=API";
                }
                else if (objrchg.RechargeType == "4")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=PP+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=API";
                }
                else if (objrchg.RechargeType == "5")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=BP+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid) + "&source=API";
                }

                RechargeResponseDTO response = new RechargeResponseDTO();
                // Type "6" returns an empty response. Other unmatched types fail inside
                // WebRequest.Create and fall through to the catch block.
                if (objrchg.RechargeType != "6")
                {
                    // The scheme of the address decides the request type, and an empty address
                    // throws here.
                    WebRequest request = WebRequest.Create(sendingUrl);
                    request.Method = "GET";

                    // The cast assumes an http or https address, and any other scheme throws here.
                    // The reply is waited for here.
                    HttpWebResponse wResponse = (HttpWebResponse)request.GetResponse();
                    Stream dataStream = wResponse.GetResponseStream();
                    // With no encoding given, the reader decodes the body as UTF-8 unless a
                    // byte-order mark says otherwise.
                    StreamReader reader = new StreamReader(dataStream);

                    string responseFromServer = reader.ReadToEnd();

                    reader.Close();
                    dataStream.Close();
                    response.ResponseText = responseFromServer;
                    // RequestUrl is set on this path only, so a type "6" result carries neither
                    // field.
                    response.RequestUrl = sendingUrl;
                }
                return response;
            }
            catch (Exception ex)
            {
                // Any exception, including an HTTP error status, is reported with this same text
                // and the exception's message.
                RechargeResponseDTO response1 = new RechargeResponseDTO();
                response1.ResponseText = "Remote Server not Connected: " + ex.Message;
                response1.RequestUrl = sendingUrl;
                return response1;
            }
        }
    }
}
