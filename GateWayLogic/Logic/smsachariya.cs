/*
 * Maps a recharge request's type and service to an operator code, posts the resulting query to the
 * gateway URL carried in the request, and returns the raw reply. doRecharge does everything in one
 * pass: lookup, early return for unsupported pairs, URL assembly, then an HTTP POST whose body
 * text goes unparsed into ResponseText. A single catch converts every failure into a DTO carrying
 * an error message and whatever URL had been built. The only helper, Enc, percent-escapes
 * caller-supplied values and treats null as empty text.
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
   /// Has no fields; each doRecharge call is independent and needs no setup call first.
   /// </summary>
   public class smsachariya : GateWayLogic.Logic.IdoRecharge
    {
        #region IdoRecharge Members

        /// <summary>
        /// Always returns a DTO and never throws. Unsupported type or service pairs return only a
        /// ResponseText and make no network call. Any exception, including a null ServiceName or a
        /// non-success HTTP status, becomes "Remote Server not Connected" and its message.
        /// </summary>
        public DTO.RechargeResponseDTO doRecharge(DTO.RechargeAndGatewayDTO objrchg)
        {
            // Kept outside the try so the error DTO can carry it. It stays empty if the failure
            // comes before URL assembly.
            string RequestURL = "";
            try
            {
                // Built early so any unsupported pair can be returned with just a message and no
                // RequestUrl.
                RechargeResponseDTO rdto = new RechargeResponseDTO();
                // Has a value on every path that reaches URL assembly, because each unmatched else
                // returns first.
                string operatorName;
                // RechargeType must equal one of the listed strings exactly, including case and
                // spacing. ServiceName comparisons ignore case: "idea" and "IDEA" both give 8.
                if (objrchg.RechargeType == "1")
                {
                    // The first match wins, and a null ServiceName throws here and goes to the
                    // catch. Some type 1 names share a code: TataIndicom and TataPhoton both send
                    // 9, RelianceCDMA and RelianceNetConnect both send 4, and MTS and MTSM-Blaze
                    // both send 13.
                    if (objrchg.ServiceName.Equals("aircel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "6";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "301";
                    else if (objrchg.ServiceName.Equals("BSNL3g", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "302";
                    else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "8";
                    else if (objrchg.ServiceName.Equals("MTS", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "13";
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
                        operatorName = "4";
                    else if (objrchg.ServiceName.Equals("Reliance", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "5";
                    else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "11";
                    else if (objrchg.ServiceName.Equals("TataIndicom", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "9";
                    else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "16";
                    else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "2";
                    else if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "1";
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
                        // Returns with no request sent.
                        rdto.ResponseText = "recharge for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "2")
                {
                    // Type 2 lookup has four services with distinct codes.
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
                        // No request is made for an unmatched type 2 service.
                        rdto.ResponseText = "stv for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "4")
                {
                    // Type 4 lookup; BSNL is the one entry here that later adds the account value.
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
                        // No request is made for an unmatched type 4 service.
                        rdto.ResponseText = "postpaid for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "8")
                {
                    // Type 8 lookup lets pairs of names collapse to one code: 9 for both Tata
                    // entries, 4 for NetConnect1X and NetConnectPlus, and 13 for both MTS entries.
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
                        // No request is made for an unmatched type 8 service.
                        rdto.ResponseText = "datacard for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "7")
                {
                    // Type 7 lookup; BSNL and MTNL add the account value, while Airtel sends only
                    // the standard parameters.
                    if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "42";
                    else if (objrchg.ServiceName.Equals("MTNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "41";
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "37";
                    else
                    {
                        // No request is made for an unmatched type 7 service.
                        rdto.ResponseText = "landline billpayment for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else if (objrchg.RechargeType == "3")
                {
                    // Type 3 lookup maps six service names.
                    if (objrchg.ServiceName.Equals("RelianceBigTv", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "20";
                    else if (objrchg.ServiceName.Equals("AirtelDTH", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "23";
                    else if (objrchg.ServiceName.Equals("TataSky", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "19";
                    else if (objrchg.ServiceName.Equals("DishTV", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "18";
                    else if (objrchg.ServiceName.Equals("SunDirect", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "22";
                    else if (objrchg.ServiceName.Equals("VideoconD2H", StringComparison.InvariantCultureIgnoreCase))
                        operatorName = "21";
                    else
                    {
                        // No request is made for an unmatched type 3 service.
                        rdto.ResponseText = "Dth for this service is not available on SmsAchariya Recharge.";
                        return rdto;
                    }
                }
                else
                {
                    // Covers every RechargeType not tested above, such as null, "", "5" or "6".
                    rdto.ResponseText = "bill pay is not available right now.";
                    return rdto;
                }
                // Only types 1, 2, 3, 4, 7 and 8 can reach here, so this test passes for all of
                // them.
                if (objrchg.RechargeType != "6")
                {
                // StaffName is sent as account only for type 7 with BSNL or MTNL, and for type 4
                // with BSNL.
                if (objrchg.RechargeType == "7")
                {
                    // Example: with MobileNo "9 8", Amount 50, Transid X1, StaffName "B C" and
                    // MTNL, the text after URL ends with number=9%208, operator=41, amount=50,
                    // usertx=X1, version=4 and account=B%20C. UserName and Password are inserted
                    // as given, without Enc.
                    if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase) || objrchg.ServiceName.Equals("MTNL", StringComparison.InvariantCultureIgnoreCase))
                        RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4&account=" + Enc(objrchg.StaffName) + "";
                    else
                    RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4" + "";
                }
                else if (objrchg.RechargeType == "4")
                {
                    // A null StaffName still adds the key, with an empty value after account=.
                    if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4&account=" + Enc(objrchg.StaffName) + "";
                    else
                    RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4" + "";
                }
                else
                    RequestURL = objrchg.URL + "uid=" + objrchg.UserName + "&pin=" + objrchg.Password + "&number=" + Enc(objrchg.MobileNo) + "&circle=All&operator=" + operatorName + "&amount=" + Enc(objrchg.Amount) + "&usertx=" + Enc(objrchg.Transid) + "&version=4" + "";



                // A URL that cannot be parsed makes Create throw, and the catch reports it with
                // the URL text.
                WebRequest objRequest = System.Net.HttpWebRequest.Create(RequestURL);
                objRequest.Method = "POST";
                // The full RequestURL, query included, is also written as the UTF-8 form body. Its
                // byte length, not its character count, sets ContentLength.
                byte[] postBytes = Encoding.UTF8.GetBytes(RequestURL);
                objRequest.ContentType = "application/x-www-form-urlencoded";
                objRequest.ContentLength = postBytes.Length;
                // GetRequestStream opens the connection, and the body must be fully written and
                // closed before asking for the response.
                Stream os = objRequest.GetRequestStream();
                os.Write(postBytes, 0, postBytes.Length);
                os.Close();
                // Waits for the reply. HTTP error statuses surface as WebException and land in the
                // catch.
                WebResponse objResponse = objRequest.GetResponse();
                System.IO.Stream stream = objResponse.GetResponseStream();
                StreamReader strrdr = new StreamReader(stream);
                // Reads the whole reply as text and keeps it as-is for the caller to interpret.
                string returnval = strrdr.ReadToEnd();
                rdto.ResponseText = returnval;
                rdto.RequestUrl = RequestURL;
                // Releases the reader, stream and response, but only when no exception occurred
                // before this point.
                strrdr.Close();
                stream.Close();
                objResponse.Close();
                }
                // A DTO returned here after a completed call holds both the reply text and the
                // URL.
                return rdto;
            }
            catch (Exception ex)
            {
                // Starts from a new DTO, so the returned error never mixes with partial results
                // from the try.
                RechargeResponseDTO rdto = new RechargeResponseDTO();
                rdto.ResponseText = "Remote Server not Connected: " + ex.Message;
                // Is the empty string when the exception came before URL assembly.
                rdto.RequestUrl = RequestURL;
                return rdto;
            }
            
        }

        #endregion

        private static string Enc(object value)
        {
            // Convert.ToString formats non-string values using the current culture, then
            // Uri.EscapeDataString escapes reserved characters. For example, "9 8" becomes 9%208,
            // and null becomes empty text.
            return value == null ? "" : Uri.EscapeDataString(Convert.ToString(value));
        }
    }
}
