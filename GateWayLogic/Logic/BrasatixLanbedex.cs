/*
 * Sends one recharge command to a Brasatix-style provider as a GET address and returns the raw
 * reply text with the address used. doRecharge first rewrites some operator names on the caller's
 * object. It then picks the command keyword from RechargeType, builds the query with each value
 * passed through EncodeValue, and reads the whole reply. Any exception, from a null operator name
 * to a failed request, becomes a not-connected reply and is not thrown to the caller.
 */
using System;
using GateWayLogic.DTO;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    /// <summary>
    /// Brasatix variant that renames some operators before sending and uses the "DT" keyword, not
    /// "DTH", for satellite TV. Types "5" and above get no address built.
    /// </summary>
    public class BrasatixLanbedex : IdoRecharge
    {
        /// <summary>
        /// Percent-encodes the text form of a value, so a space becomes %20 and a plus sign %2B,
        /// which keeps the literal + separators in the message apart from the values.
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
                if (objrchg.RechargeType == "1")
                {
                    // The renames write back to objrchg.ServiceName, so the caller's object keeps
                    // the new name after the call. Matching ignores case, so "DoCoMo" also becomes
                    // "tatadocomo". A null ServiceName throws here and ends in the catch.
                    if (objrchg.ServiceName.Equals("docomo", StringComparison.InvariantCultureIgnoreCase))
                    {
                        objrchg.ServiceName = "tatadocomo";
                    }

                    if (objrchg.ServiceName.Equals("reliance", StringComparison.InvariantCultureIgnoreCase))
                    {
                        objrchg.ServiceName = "reliancegsm";
                    }
                    if (objrchg.ServiceName.Equals("loop", StringComparison.InvariantCultureIgnoreCase))
                    {
                        objrchg.ServiceName = "loopmobile";
                    }
                    // The address is first built with the Rr keyword. For an airteldth name under
                    // type "1", the next block replaces the whole address.
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=Rr+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);

                    // Example: type "1" with "AirtelDTH" sends message=DT+airteldigitaltv+..., the
                    // same command that type "3" sends for that operator.
                    if (objrchg.ServiceName.Equals("airteldth", StringComparison.InvariantCultureIgnoreCase))
                    {
                        objrchg.ServiceName = "airteldigitaltv";
                        sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=DT+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                    }

                }
                else if (objrchg.RechargeType == "2")
                {
                    if (objrchg.ServiceName.Equals("docomo", StringComparison.InvariantCultureIgnoreCase))
                    {
                        objrchg.ServiceName = "tatadocomo";
                    }
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=STV+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }
                else if (objrchg.RechargeType == "3")
                {
                    if (objrchg.ServiceName.Equals("airteldth", StringComparison.InvariantCultureIgnoreCase))
                    {
                        objrchg.ServiceName = "airteldigitaltv";
                    }
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=DT+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }
                else if (objrchg.RechargeType == "4")
                {
                    sendingUrl = objrchg.URL + "Mob=" + EncodeValue(objrchg.UserName) + "&message=PP+" + EncodeValue(objrchg.ServiceName) + "+" + EncodeValue(objrchg.MobileNo) + "+" + EncodeValue(objrchg.Amount) + "+" + EncodeValue(objrchg.Password) + "&myTxId=" + EncodeValue(objrchg.Transid);
                }

                RechargeResponseDTO response = new RechargeResponseDTO();
                // Type "6" returns an empty response and sends nothing. Types with no address
                // built above, such as "5", leave sendingUrl empty, so WebRequest.Create throws
                // and the caller gets the not-connected text.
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
                    response.ResponseText = responseFromServer;
                    response.RequestUrl = sendingUrl;
                }
                return response;
            }
            catch (Exception ex)
            {
                RechargeResponseDTO response1 = new RechargeResponseDTO();
                // RequestUrl holds whatever address was built before the failure. It is empty if
                // the exception came during the renames.
                response1.RequestUrl = sendingUrl;
                response1.ResponseText = "Remote Server not Connected: " + ex.Message;
                return response1;
            }
        }
    }
}
