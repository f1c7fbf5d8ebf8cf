/*
 * Maps a recharge request's type and service name to a numeric operator id, then builds a query
 * string from the request's credentials, amount, number and transaction id and posts it to the
 * gateway URL. The raw response body becomes the result's ResponseText. An unknown type or
 * service, or any exception, is turned into a small XML status string instead of being thrown.
 * EncodeValue percent-encodes each caller-supplied value before it is joined into the query.
 */
using System;
using System.Linq;
using System.Text;

namespace GateWayLogic.Logic
{
    public class joinRecharge : IdoRecharge
    {
        /// <summary>
        /// Turns any value into its string form and percent-encodes it for a query string. Null or
        /// empty gives an empty string; for example "a b&amp;c" becomes "a%20b%26c", so a stray
        /// ampersand cannot start a new parameter.
        /// </summary>
        private static string EncodeValue(object value)
        {
            string text = Convert.ToString(value);
            return string.IsNullOrEmpty(text) ? "" : Uri.EscapeDataString(text);
        }
        /// <summary>
        /// Every path returns a RechargeResponseDTO with only ResponseText set: a FAILED XML string
        /// when the type or service is not mapped, the gateway's body on success, or a FAILED or
        /// PENDING string built in the catch block.
        /// </summary>
        public DTO.RechargeResponseDTO doRecharge(DTO.RechargeAndGatewayDTO objrchg)
        {
            DTO.RechargeResponseDTO RR1;
            try
            {
                RR1 = new DTO.RechargeResponseDTO();
                // Each branch below either sets optid or returns early, so optid is never empty by
                // the time the URL is built.
                string optid = "";
                // RechargeType is matched as an exact string against "1", "4", "3" and "2".
                // Service names within each type are compared case-insensitively, so "airtel" and
                // "AIRTEL" both give "2". A null ServiceName throws here and is reported by the
                // catch block as PENDING, because its message matches neither checked substring.
                if (objrchg.RechargeType == "1")
                {
                    if (objrchg.ServiceName.Equals("aircel", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "4";
                    }
                    else if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "10";
                    }
                    else if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "44";
                    }
                    else if (objrchg.ServiceName.Equals("MTS", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "13";
                    }
                    else if (objrchg.ServiceName.Equals("Reliance", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "7";
                    }
                    else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "1";
                    }
                    else if (objrchg.ServiceName.Equals("Vodafone", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "9";
                    }
                    else if (objrchg.ServiceName.Equals("Airtel", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "2";
                    }
                    else
                    {
                        // An unmapped service name ends the call without contacting the gateway;
                        // the same holds in the other three type branches.
                        RR1.ResponseText = "<Data><Status>FAILED</Status><Description>recharge for this service is not available on Website.</Description></Data>";
                        return RR1;
                    }
                }
                else if (objrchg.RechargeType == "4")
                {
                    if (objrchg.ServiceName.Equals("Idea", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "38";
                    }
                    else if (objrchg.ServiceName.Equals("Reliance", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "32";
                    }
                    else if (objrchg.ServiceName.Equals("TATABP", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "37";
                    }
                    else
                    {
                        RR1.ResponseText = "<Data><Status>FAILED</Status><Description>postpaid recharge for this service is not available on Website.</Description></Data>";
                        return RR1;
                    }
                }
                else if (objrchg.RechargeType == "3")
                {
                    if (objrchg.ServiceName.Equals("RelianceBigTv", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "21";
                    }
                    else if (objrchg.ServiceName.Equals("AirtelDTH", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "14";
                    }
                    else if (objrchg.ServiceName.Equals("TataSky", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "22";
                    }
                    else if (objrchg.ServiceName.Equals("DishTV", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "29";
                    }
                    else if (objrchg.ServiceName.Equals("SunDirect", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "19";
                    }
                    else if (objrchg.ServiceName.Equals("VideoconD2H", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "23";
                    }
                    else
                    {
                        RR1.ResponseText = "<Data><Status>FAILED</Status><Description>dth recharge for this service is not available on Website.</Description></Data>";
                        return RR1;
                    }
                }
                else if (objrchg.RechargeType == "2")
                {
                    if (objrchg.ServiceName.Equals("BSNL", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "25";
                    }
                    else if (objrchg.ServiceName.Equals("DOCOMO", StringComparison.InvariantCultureIgnoreCase))
                    {
                        optid = "33";
                    }
                    else
                    {
                        RR1.ResponseText = "<Data><Status>FAILED</Status><Description>stv for this service is not available on Website.</Description></Data>";
                        return RR1;
                    }
                }
                else
                {
                    // Any RechargeType outside the four handled values lands here. The extra
                    // sentence is appended after the closing Data tag, so the returned text has
                    // plain text trailing the XML element.
                    RR1.ResponseText = "<Data><Status>FAILED</Status><Description>Remote Server not Connected</Description></Data>" +
                        "bill pay and postpaid recharge is not available right now.";
                    return RR1;
                }

                // URL is used as the prefix verbatim, so it must already end with "?" or "&". Only
                // the caller-supplied fields pass through EncodeValue; optid comes from the fixed
                // table above and circleid is always the literal "*".
                string url = objrchg.URL + "reseller_id=" + EncodeValue(objrchg.UserName) + "&reseller_pass=" + EncodeValue(objrchg.Password) +
                                    "&denomination=" + EncodeValue(objrchg.Amount) + "&mobilenumber=" + EncodeValue(objrchg.MobileNo) +
                                    "&operatorid=" + optid + "&meroid=" + EncodeValue(objrchg.Transid) +
                                    "&circleid=*";

                System.Net.WebRequest request1 = System.Net.WebRequest.Create(url);
                request1.Method = "POST";
                // The same full URL, query included, is also sent as the form-encoded body.
                byte[] byteArray1 = System.Text.Encoding.UTF8.GetBytes(url);
                request1.ContentType = "application/x-www-form-urlencoded";

                // ContentLength has to be set before GetRequestStream is called, since the request
                // rejects header changes once the body stream is open.
                request1.ContentLength = byteArray1.Length;
                System.IO.Stream stream1 = request1.GetRequestStream();
                stream1.Write(byteArray1, 0, byteArray1.Length);
                stream1.Close();

                // For an HTTP URL, GetResponse throws a WebException on connection failures,
                // timeouts and non-success statuses. Those cases therefore reach the catch block
                // instead of this read.
                System.Net.WebResponse response1 = request1.GetResponse();
                stream1 = response1.GetResponseStream();
                System.IO.StreamReader reader1 = new System.IO.StreamReader(stream1);
                // The body is returned unchanged, whatever format the gateway uses.
                RR1.ResponseText = reader1.ReadToEnd();
                reader1.Close();
                stream1.Close();
                response1.Close();

                return RR1;
            }
            catch (Exception ex)
            {
                // A fresh DTO is created because RR1 is not definitely assigned inside the catch
                // block.
                RR1 = new DTO.RechargeResponseDTO();
                string strErrorMsg = ex.Message;
                // Classification rests on substrings of the exception message. Only an unreachable
                // server is reported as FAILED, with the message as its description.
                if (strErrorMsg.Contains("Unable to connect to the remote server"))
                {
                    RR1.ResponseText = "<Data><Status>FAILED</Status><Description>" + strErrorMsg + "</Description></Data>";
                }
                else if (strErrorMsg.Contains("The operation has timed out"))
                {
                    // A timeout and every other exception produce identical PENDING text with
                    // OrderId 101. The message is appended directly after "From Fail" with no
                    // separator.
                    RR1.ResponseText = "<Data><Status>PENDING</Status><OrderId>101</OrderId><Description>From Fail" + strErrorMsg + "</Description></Data>";
                }
                else
                {
                    RR1.ResponseText = "<Data><Status>PENDING</Status><OrderId>101</OrderId><Description>From Fail" + strErrorMsg + "</Description></Data>";
                }

                return RR1;
            }
        }
    }
}
