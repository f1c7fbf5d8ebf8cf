/*
 * Maps a request's RechargeType and ServiceName onto a gateway's numeric operator code and request
 * type, then sends the recharge as an HTTP GET and returns the gateway's raw reply text.
 * doRecharge picks code and reqTyp from one of two chains of case-insensitive name matches, one
 * for type "1" and one for type "2". An unmatched name, or any other type, returns a fixed message
 * without contacting the gateway. Request fields go into the query through EncodeQueryValue. Any
 * exception, including one from a null ServiceName, comes back as a response carrying its message
 * and the URL tried.
 */
using GateWayLogic.DTO;
using System;
using System.Net;
using System.IO;


namespace GateWayLogic.Logic
{
    public class PreRecharge:IdoRecharge
    {
        #region IdoRecharge Members
        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            string url = "";
            try
            {
                // Shared by every early return below; the catch block builds its own instance
                // instead, so text set here is not kept on failure.
                RechargeResponseDTO trnsResponse = new RechargeResponseDTO();
                // Both stay empty only on the early-return paths; every path that reaches the URL
                // has set them to fixed digit strings.
                string code = "";
                string reqTyp="";
                // In type "1", mobile operators use reqTyp "0", except MTS-Roaming, which uses
                // "1", and DTH operators use "3". Matching is by Equals, not by prefix, so
                // Videocon and VideoconD2H never collide and the order of the checks does not
                // change the result.
                if(objrchg.RechargeType=="1")
                {
                        // InvariantCultureIgnoreCase makes AIRCEL, Aircel and aircel all match,
                        // but a null ServiceName throws here and ends in the catch block.
                        if (objrchg.ServiceName.Equals("aircel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "2";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "4";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "5";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "11";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("Loop", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "12";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("MTS-local", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // MTS-local and MTS-Roaming share operator code 20 and differ only in
                            // reqTyp, 0 versus 1.
                            code = "20";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("MTS-Roaming", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "20";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("Reliance", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "7";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // DOCOMO and TataIndicom both map to operator code 8, so the gateway
                            // receives the same request for either name.
                            code = "8";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("TataIndicom", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "8";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "9";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "3";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "1";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("RelianceBigTv", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // From here the television services take reqTyp "3". Their code and
                            // reqTyp are the same in the type "2" chain, so a DTH request builds
                            // the same URL whether it arrives as type 1 or type 2.
                            code = "19";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("AirtelDigitalTV", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "15";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("TataSky", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "14";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("DishTV", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "16";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("SunDirect", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "18";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("VideoconD2H", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "17";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("VirginCDMA", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // VirginCDMA, S-Tel and oxicash follow the DTH block but take the
                            // mobile reqTyp "0".
                            code = "21";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("S-Tel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "13";
                            reqTyp = "0";
                        }
                        else if (objrchg.ServiceName.Equals("oxicash", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "22";
                            reqTyp = "0";
                        }
                        else
                        {
                            // An unmatched name returns before any URL is built, so RequestUrl
                            // stays unset and only the fixed text reaches the caller.
                            trnsResponse.ResponseText = "recharge for this service is not available on dralemex Recharge.";
                            return trnsResponse;
                        }
                }
                    
                else if (objrchg.RechargeType=="2")
                {
                        // Type "2" mirrors type "1" but gives mobile operators reqTyp "1". It
                        // accepts RelianceGSM where type "1" accepts Reliance. It has no MTS
                        // entries, so either MTS name falls through to the not-available reply.
                        if (objrchg.ServiceName.Equals("aircel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "2";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "4";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "5";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "11";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("Loop", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "12";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("RelianceGSM", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // Code 7 is the same as Reliance in the type "1" chain; only the
                            // accepted name differs.
                            code = "7";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "8";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("TataIndicom", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "8";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "9";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "3";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "1";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("RelianceBigTv", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // Television services keep reqTyp "3" here as well, matching the type
                            // "1" chain entry for entry.
                            code = "19";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("AirtelDigitalTV", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "15";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("TataSky", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "14";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("DishTV", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "16";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("SunDirect", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "18";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("VideoconD2H", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "17";
                            reqTyp = "3";
                        }
                        else if (objrchg.ServiceName.Equals("VirginCDMA", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "21";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("S-Tel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "13";
                            reqTyp = "1";
                        }
                        else if (objrchg.ServiceName.Equals("oxicash", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "22";
                            reqTyp = "1";
                        }
                        else
                        {
                            // Same early return as in the type "1" chain, with its own fixed text.
                            trnsResponse.ResponseText = "stv for this service is not available on 24 online Recharge.";
                            return trnsResponse;
                        }
                }
                else
                {
                    // Every other type is rejected here without a request, including a null
                    // RechargeType, since == on strings does not throw.
                    trnsResponse.ResponseText = "bill pay and postpaid recharge is not available right now.";
                    return trnsResponse;
                }
                // code and reqTyp are fixed digit strings and go in unescaped; readStatus is
                // always 0 and the transaction id travels as accountRef. Example: type "1",
                // ServiceName mts-roaming, MobileNo 12345, Amount 50 and Transid T1 give
                // operatorcode=20&reqTyp=1&NumbertoRecharge=12345&amount=50&readStatus=0&accountRef=T1.
                // This is appended directly to objrchg.URL, which must already end with ? or &.
                url = objrchg.URL + "operatorcode=" + code + "&reqTyp=" + reqTyp + "&NumbertoRecharge=" + EncodeQueryValue(objrchg.MobileNo) + "&amount=" + EncodeQueryValue(objrchg.Amount) + "&readStatus=0" + "&accountRef=" + EncodeQueryValue(objrchg.Transid);
                if (url != null)
                {
                    // No Timeout is set, so the WebRequest default of 100 seconds applies before
                    // the call fails into the catch block.
                    WebRequest request = WebRequest.Create(url);
                    request.Method = "GET";
                    // A non-success HTTP status makes GetResponse throw a WebException, which the
                    // catch block turns into the "Remote Server not Connected" text with its message.
                    HttpWebResponse response = (HttpWebResponse)request.GetResponse();

                    //Get the stream associated with the response.
                    Stream receiveStream = response.GetResponseStream();

                    //Pipes the stream to a higher level stream reader with the required encoding format. 
                    StreamReader readStream = new StreamReader(receiveStream);
                    // The whole reply is stored unparsed; doRecharge does not decide from it
                    // whether the recharge succeeded.
                    trnsResponse.ResponseText = readStream.ReadToEnd();
                    readStream.Close();
                    receiveStream.Close();
                   
                }
                return trnsResponse;
            }
            catch (Exception ex)
            {
                // A fresh DTO replaces any earlier one. url is still empty if the exception came
                // from the name matching, such as a null ServiceName, and holds the full request
                // otherwise.
                RechargeResponseDTO trnsResponse = new RechargeResponseDTO();
                // The same prefix goes on every caught exception, whether it arose from the
                // network call or from the name matching.
                trnsResponse.ResponseText = "Remote Server not Connected: " + ex.Message;
                trnsResponse.RequestUrl = url;
                return trnsResponse;
            }
        }
        #endregion

        /// <summary>
        /// Convert.ToString turns null into an empty string and formats numbers with the current
        /// culture, so an Amount of 10.5 may be sent as 10.5 or 10,5. EscapeDataString then
        /// percent-encodes reserved characters; e.g. a b&amp;c becomes a%20b%26c.
        /// </summary>
        private static string EncodeQueryValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }
    }
}
