/*
 * Sends one recharge or bill-payment request to a remote HTTP gateway and returns the gateway's
 * raw reply. doRecharge first maps the pair of RechargeType and ServiceName to an operator code.
 * When no code exists, it returns a DTO holding only a message. Otherwise it builds a query string
 * from the gateway URL, UserName, Password, number, amount and transaction id, posts it, and
 * copies the response body unchanged into ResponseText along with the request URL. Nothing here
 * decides whether the recharge succeeded. Enc escapes the number, amount, transaction id and
 * account values, and turns a null into an empty string.
 */
using System;
using System.Text;
using GateWayLogic.DTO;
using System.Data;
using System.IO;
using System.Net;
using System.Web;


namespace GateWayLogic.Logic  
{
   /// <summary>
   /// Has no fields, so each call builds and sends its own request and calls share no state.
   /// </summary>
   public class SmsAchariya_Lapu : GateWayLogic.Logic.IdoRecharge
    {
        #region IdoRecharge Members

        /// <summary>
        /// Always returns a DTO. Unsupported pairs return only a message and make no call. Any
        /// exception, including a null ServiceName or an HTTP error status, becomes "Remote Server
        /// not Connected" and its message.
        /// </summary>
        public DTO.RechargeResponseDTO doRecharge(DTO.RechargeAndGatewayDTO objrchg)
        {
            // Declared outside the try so the catch can report the URL built so far. It stays
            // empty when the failure comes before the URL is built, for example from a null
            // ServiceName.
            string RequestURL = "";
            try
            {
                // Created before the lookup so that unsupported pairs can return it with only
                // ResponseText set. RequestUrl is left unset on those early returns.
                RechargeResponseDTO rdto = new RechargeResponseDTO();
                // Every branch that falls through assigns this, and every unmatched branch
                // returns, so it always has a value when the URL is built.
                string operatorName;
                // RechargeType is an exact, case-sensitive string test, so "01" or " 1" falls to
                // the final else. ServiceName is matched ignoring case: "AIRTEL" with type 1 gives
                // c1.
                if (objrchg.RechargeType == "1")
                {
                    // Equals compares whole strings, so "Reliance" does not match "RelianceCDMA",
                    // and no name here matches another ignoring case, so the order of the checks
                    // does not change the result. A null ServiceName throws at this call and ends
                    // in the catch.
                    if (objrchg.ServiceName.Equals("aircel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c6";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "3"; 
                    else if (objrchg.ServiceName.Equals("BSNL3g", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "302";
                    else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "8";
                    else if (objrchg.ServiceName.Equals("MTS", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c13";
                    else if (objrchg.ServiceName.Equals("MTNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "25";
                    else if (objrchg.ServiceName.Equals("MTNLTOPUP", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "2501";
                    else if (objrchg.ServiceName.Equals("Loop", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "10";
                    else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "17";
                    else if (objrchg.ServiceName.Equals("S-Tel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "15";
                    else if (objrchg.ServiceName.Equals("RelianceCDMA", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c4";
                    else if (objrchg.ServiceName.Equals("Reliance", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c5";
                    else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c11";
                    else if (objrchg.ServiceName.Equals("TataIndicom", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c9";
                    else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c16";
                    else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c2";
                    else if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c1";
                    else if (objrchg.ServiceName.Equals("VirginCDMA", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "12";
                    else if (objrchg.ServiceName.Equals("Virgin", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "14";
                    else if (objrchg.ServiceName.Equals("TataPhoton", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "9";
                    else if (objrchg.ServiceName.Equals("RelianceNetConnect", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "4";
                    else if (objrchg.ServiceName.Equals("MTSM-Blaze", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "13";
                    else
                    {
                        // Returns with no network call, so the caller sees only this text.
                        rdto.ResponseText = "recharge for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "2")
                {
                    // Type 2 lookup has four services, each with its own code.
                    if (objrchg.ServiceName.Equals("docomo", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "1101";
                    else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "1601";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "303";
                    else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "1701";
                    else
                    {
                        rdto.ResponseText = "stv for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "4")
                {
                    // Type 4 lookup; BSNL here also gets the account parameter when the URL is
                    // built.
                    if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "31";
                    else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "33";
                    else if (objrchg.ServiceName.Equals("RelianceCDMA", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "34";
                    else if (objrchg.ServiceName.Equals("RelianceGSM", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "35";
                    else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "32";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "36";
                    else if (objrchg.ServiceName.Equals("tataindicom", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "39";
                    else if (objrchg.ServiceName.Equals("Loop", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "40";
                    else if (objrchg.ServiceName.Equals("docomo", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "38";
                    else
                    {
                        rdto.ResponseText = "postpaid for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "8")
                {
                    // Type 8 lookup lets several names share a code: TataPhotonPlus and
                    // TataPhotonWhiz both send 9, RelianceNetConnect1X and RelianceNetConnectPlus
                    // both send 4, and MTSMBlaze and MTSMBrowse both send 13.
                    if (objrchg.ServiceName.Equals("TataPhotonPlus", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "9";
                    else if (objrchg.ServiceName.Equals("RelianceNetConnect1X", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "4";
                    else if (objrchg.ServiceName.Equals("RelianceNetConnect3G", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "5";
                    else if (objrchg.ServiceName.Equals("RelianceNetConnectPlus", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "4";
                    else if (objrchg.ServiceName.Equals("TataPhotonWhiz", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "9";
                    else if (objrchg.ServiceName.Equals("MTSMBlaze", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "13";
                    else if (objrchg.ServiceName.Equals("MTSMBrowse", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "13";
                    else
                    {
                        rdto.ResponseText = "datacard for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "7")
                {
                    // Type 7 lookup; BSNL and MTNL get the account parameter later, but Airtel
                    // does not.
                    if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "42";
                    else if (objrchg.ServiceName.Equals("MTNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "41";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "37";
                    else
                    {
                        rdto.ResponseText = "landline billpayment for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "3")
                {
                    // Type 3 lookup covers six services.
                    if (objrchg.ServiceName.Equals("RelianceBigTv", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c20";
                    else if (objrchg.ServiceName.Equals("AirtelDTH", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c23";
                    else if (objrchg.ServiceName.Equals("TataSky", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c19";
                    else if (objrchg.ServiceName.Equals("DishTV", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c18";
                    else if (objrchg.ServiceName.Equals("SunDirect", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c22";
                    else if (objrchg.ServiceName.Equals("VideoconD2H", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "c21";
                    else
                    {
                        rdto.ResponseText = "Dth for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else
                {
                    // Any other RechargeType ends here with no call, including null, empty, "5"
                    // and "6".
                    rdto.ResponseText = "bill pay is not available right now.";
                    return rdto;
                }
                // Every type that reaches this point is 1, 2, 3, 4, 7 or 8, so this block runs for
                // each of them.
                if (objrchg.RechargeType != "6")
                {
                // Only two cases append account=StaffName: type 7 with BSNL or MTNL, and type 4
                // with BSNL. All other cases send the same seven parameters.
                if (objrchg.RechargeType == "7")
                {
                    // Example with a URL ending in "?", UserName u, Password p, MobileNo "98 1",
                    // Amount 10, Transid T1, StaffName "A/1" and BSNL: the appended text is
                    // uid=u&pin=p&number=98%201&circle=All&operator=37&amount=10&usertx=T1&version=4&account=A%2F1.
                    // Nothing is inserted before uid, so URL must already end with "?" or "&".
                    if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase) || objrchg.ServiceName.Equals("MTNL", StringComparison.InvariantCultureIgnoreCase))
                        RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4&account=" + Enc(objrchg.StaffName) + "";
                    else
                    RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4" + "";
                }
                else if (objrchg.RechargeType == "4")
                {
                    // Same string as the default case, with account=Enc(StaffName) added at the
                    // end. A null StaffName gives an empty account= value.
                    if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4&account=" + Enc(objrchg.StaffName) + "";
                    else
                    RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4" + "";
                }
                else
                    RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4" + "";



                // Create parses RequestURL as a URI and throws on one it cannot parse, such as
                // when objrchg.URL is empty. The catch then reports that failure.
                WebRequest objRequest = System.Net.HttpWebRequest.Create(RequestURL);
                objRequest.Method = "POST";
                // The same query text goes out twice, once in the URL and once as UTF-8 bytes in
                // the form-encoded body. ContentLength is set from this byte count, so it has to
                // match what is written.
                byte[] postBytes = Encoding.UTF8.GetBytes(RequestURL);
                objRequest.ContentType = "application/x-www-form-urlencoded";
                objRequest.ContentLength = postBytes.Length;
                // The body must be written and its stream closed before GetResponse is called.
                Stream os = objRequest.GetRequestStream();
                os.Write(postBytes, 0, postBytes.Length);
                os.Close();
                // Blocks until the server replies. A non-success status throws WebException, which
                // the catch turns into the error text.
                WebResponse objResponse = objRequest.GetResponse();
                System.IO.Stream stream = objResponse.GetResponseStream();
                StreamReader strrdr = new StreamReader(stream);
                // Reads the whole body as text and stores it without parsing, so the caller has to
                // interpret it.
                string returnval = strrdr.ReadToEnd();
                rdto.ResponseText = returnval;
                rdto.RequestUrl = RequestURL;
                // Closing the reader, stream and response releases the connection. These lines run
                // only on success, because an exception skips them.
                strrdr.Close();
                stream.Close();
                objResponse.Close();
                }
                // When this runs after a completed call, both ResponseText and RequestUrl are set.
                return rdto;
            }
            catch (Exception ex)
            {
                // Builds a new DTO, so no field set inside the try carries into the error result.
                RechargeResponseDTO rdto = new RechargeResponseDTO();
                rdto.ResponseText = "Remote Server not Connected: " + ex.Message;
                // Holds the full URL if the failure came at or after Create; otherwise it holds
                // the empty string.
                rdto.RequestUrl = RequestURL;
                return rdto;
            }
            
        }

        #endregion

        /// <summary>
        /// Convert.ToString turns numbers and other objects into text using the current culture
        /// before Uri.EscapeDataString runs. For example, "A/1 B" becomes A%2F1%20B.
        /// </summary>
        private static string Enc(object value)
        {
            return value == null ? "" : Uri.EscapeDataString(Convert.ToString(value));
        }
    }
}
