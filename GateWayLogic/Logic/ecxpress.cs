/*
 * Looks up a two-letter rcode from the operator name and recharge type, then sends one GET request
 * and returns the provider's raw reply body as ResponseText. doRecharge either sets the code from
 * its name tables or returns a fixed message early without any request. Only after a code is found
 * does it build the query and make the HTTP call. Any exception is caught and reported as "Remote
 * Server not Connected:" with its message, together with whatever URL had been built by then. This
 * includes a null ServiceName, a malformed URL or a failed request. EncodeQueryValue escapes the
 * user-supplied values, but the rcode from the tables is added as it is.
 */
using GateWayLogic.DTO;
using System;
using System.Net;
using System.IO;

namespace GateWayLogic.Logic
{
    /// <summary>
    /// Adapter for a provider that takes a single two-letter code combining operator and recharge
    /// type, plus user name and password in the query string.
    /// </summary>
    public class ecxpress : IdoRecharge
    {
        #region IdoRecharge Members
        public RechargeResponseDTO doRecharge(RechargeAndGatewayDTO objrchg)
        {
            // RequestUrl is set only in the catch block, and this stays empty when the exception
            // comes before the query is built. The early "not available" returns never fill
            // RequestUrl.
            string url = "";
            try
            {
                RechargeResponseDTO trnsResponse = new RechargeResponseDTO();
                // Every path that leaves this empty returns before the URL is built, so the rcode
                // sent is always one of the table values.
                string code = "";
                 // Only RechargeType "1" and "2" are mapped; any other value returns the "not
                 // available" message without a request.
                 if(objrchg.RechargeType=="1")
                {
                        // The whole name must match, though case is ignored. A null ServiceName
                        // throws a NullReferenceException here, which the catch block turns into
                        // the "Remote Server not Connected" text. In the shown tables, type "1"
                        // mobile codes start with "R", TV codes with "D", and every type "2" code
                        // starts with "T".
                        if (objrchg.ServiceName.Equals("aircel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "RC";
                        }
                        else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "RB";
                        }
                        else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "RE";
                        }
                        else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "RI";
                        }
                        else if (objrchg.ServiceName.Equals("Loop", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="RL";
                        }
                        else if (objrchg.ServiceName.Equals("MTS", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // This provider takes a plain "MTS" name, unlike PreRecharge, which
                            // needs "MTS-local" or "MTS-Roaming".
                            code="RM";
                        }
                        else if (objrchg.ServiceName.Equals("Reliance", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "RR";
                        }
                        else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "RD";
                        }
                        else if (objrchg.ServiceName.Equals("TataIndicom", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // DOCOMO, TataIndicom and VirginCDMA all map to the same code under
                            // type "1", and again share one code under type "2".
                            code = "RD";
                        }
                        else if (objrchg.ServiceName.Equals("Uninor", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code ="RU";
                        }
                        else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="RV";
                        }
                        else if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="RA";
                        }
                        else if (objrchg.ServiceName.Equals("RelianceBigTv", StringComparison.InvariantCultureIgnoreCase))
                        {
                            // The TV services get a code here only under type "1". The type "2"
                            // table has none of them, so for example "DishTV" with type "2" is
                            // rejected.
                            code="DB";
                        }
                        else if (objrchg.ServiceName.Equals("AirtelDigitalTV", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="DA";
                        }
                        else if (objrchg.ServiceName.Equals("TataSky", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="DT";
                        }
                        else if (objrchg.ServiceName.Equals("DishTV", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="DD";
                        }
                        else if (objrchg.ServiceName.Equals("SunDirect", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="DS";
                        }
                        else if (objrchg.ServiceName.Equals("VideoconD2H", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code="DV";
                        }
                        else if (objrchg.ServiceName.Equals("VirginCDMA", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "RD";
                        }
                        else
                        {
                            // The reply carries only this text: no request is made, and RequestUrl
                            // stays unset.
                            trnsResponse.ResponseText = "recharge for this service is not available on dralemex Recharge.";
                            return trnsResponse;
                        }
                }
                    
                else if (objrchg.RechargeType == "2")
                {
                        // Under type "2" only these five operators are accepted; Airtel, Vodafone,
                        // Idea and the TV services are rejected here.
                        if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "TB";
                        }
                        else if (objrchg.ServiceName.Equals("Videocon", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "TE";
                        }
                        else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "TD";
                        }
                        else if (objrchg.ServiceName.Equals("TataIndicom", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "TD";
                        }
                        else if (objrchg.ServiceName.Equals("VirginCDMA", StringComparison.InvariantCultureIgnoreCase))
                        {
                            code = "TD";
                        }
                        else
                        {
                            // Names accepted under type "1" but missing here end up in this
                            // branch. For example, "Airtel" with type "2" returns this message.
                            trnsResponse.ResponseText = "stv for this service is not available on 24 online Recharge.";
                            return trnsResponse;
                        }
                }
                else
                {
                    // A null RechargeType also reaches this branch, because both checks above are
                    // exact string comparisons.
                    trnsResponse.ResponseText = "bill pay and postpaid recharge is not available right now.";
                    return trnsResponse;
                }
                // Credentials travel in the query string, so they also appear in RequestUrl when
                // the catch block returns it. objrchg.URL must already end in "?" or "&".
                url =objrchg.URL+ "uid="+EncodeQueryValue(objrchg.UserName)+"&pwd="+EncodeQueryValue(objrchg.Password)+"&mobileno="+EncodeQueryValue(objrchg.MobileNo)+"&amt="+EncodeQueryValue(objrchg.Amount)+"&rcode="+code+"&transid="+EncodeQueryValue(objrchg.Transid);
                // String concatenation never yields null, so this branch is always taken.
                if (url != null)
                {
                    // WebRequest.Create throws on a malformed address, for example when
                    // objrchg.URL is empty, and that exception also lands in the catch block. No
                    // Timeout is set here, so the request uses the library default. CyberPlate, by
                    // contrast, sets 40000 ms.
                    WebRequest request = WebRequest.Create(url);
                    request.Method = "GET";
                    // A non-success HTTP status throws, and the caller then sees "Remote Server
                    // not Connected" with the exception message, not the provider's own reply.
                    HttpWebResponse response = (HttpWebResponse)request.GetResponse();

                    //Get the stream associated with the response.
                    Stream receiveStream = response.GetResponseStream();

                    //Pipes the stream to a higher level stream reader with the required encoding format. 
                    StreamReader readStream = new StreamReader(receiveStream);
                    // A StreamReader built without an explicit encoding reads UTF-8, unless a
                    // byte-order mark says otherwise.
                    trnsResponse.ResponseText = readStream.ReadToEnd();
                    readStream.Close();
                    receiveStream.Close();
                   
                }
                // On success only ResponseText is filled, and RequestUrl is left unset.
                return trnsResponse;
            }
            catch (Exception ex)
            {
                RechargeResponseDTO trnsResponse = new RechargeResponseDTO();
                // The fixed prefix lets callers tell a transport failure from a provider reply,
                // but the provider's own error body is not included.
                trnsResponse.ResponseText = "Remote Server not Connected: " + ex.Message;
                trnsResponse.RequestUrl = url;
                return trnsResponse;
            }
        }
        #endregion

        /// <summary>
        /// Convert.ToString turns null into "", and EscapeDataString percent-escapes separators.
        /// For example, an amount of "10&amp;x=1" is sent as "10%26x%3D1", so it stays one value
        /// and cannot add query parameters.
        /// </summary>
        private static string EncodeQueryValue(object value)
        {
            return Uri.EscapeDataString(Convert.ToString(value));
        }
    }
}
