Imports System.IO
Imports System.Net
Imports MySql.Data.MySqlClient
Imports agsXMPP
Imports Newtonsoft.Json
''' <summary>
''' A polling worker that takes one unread Notify row at a time from its partition and reports the
''' recharge result to the reseller. The route is per-user if one is configured, otherwise global.
''' Each handled row is then marked read, with the delivery outcome stored in Response.
''' </summary>
Public Class Notification

    ''' <summary>
    ''' ThrdCnt and Thrd are copied from the constructor and never changed afterwards. ThrdCnt is
    ''' the divisor and Thrd the remainder in the poll query's MOD filter. Thrd also indexes
    ''' notifyThread_flag, so one worker's index selects both its share of the queue and the flag
    ''' that keeps it running. Two workers built with the same pair would poll the same rows, and
    ''' both could pick up the same unread row before either marks it read.
    ''' </summary>
    Dim ThrdCnt, Thrd As Integer
    Dim notifyThread(SetDefineLimit) As System.Threading.Thread

    ''' <summary>
    ''' ThreadCount is the number of workers sharing the queue, and Thread is this worker's index.
    ''' Thread must lie in 0 to ThreadCount − 1 for any row to match. With ThreadCount 0, MySQL's
    ''' MOD returns NULL and no row ever matches.
    ''' </summary>
    Public Sub New(ByVal ThreadCount As Integer, ByVal Thread As Integer)
        ' The constructor only stores the two values and starts nothing. The loop begins only when
        ' notifyThreadTask is called, and the partition it polls stays fixed for the life of the
        ' object.
        ThrdCnt = ThreadCount
        Thrd = Thread
    End Sub

    ''' <summary>
    ''' Runs the worker loop on the calling thread. It returns only when notifyThread_flag(Thrd) is
    ''' False at the top of a pass, or when an error escapes the per-pass Try. Each pass reloads
    ''' settings and templates, reads at most one unread Notify row joined to its RechargeTable row,
    ''' and chooses a route. It then fills a URL or message from the row's values, delivers it, and
    ''' writes the outcome into Notify. The routes are the per-user "Api" and "Gtalk" entries, the
    ''' global "api" callback, and per-source delivery through the user's contact entry.
    ''' </summary>
    Public Sub notifyThreadTask()
        Try
            ' These locals are declared outside the loop, so they keep their values from one pass
            ' to the next. Only Str, myTxId and ShowVal are cleared each pass. Any variable a
            ' branch reads without first assigning it in that pass still holds the previous row's
            ' value.
            Dim opNote As Object = ""
            ' NameSource through NameSource7 hold entries taken from GlobalSettingDict and
            ' SmsTemplateDictionary. They are declared As Object, so members such as .Vall and
            ' .TemplateValuee are bound at run time. If the stored entry lacks such a member, the
            ' error appears only when the pass reaches that line, and the per-pass catch then logs
            ' it and waits before the next pass.
            Dim NameSource As New Object
            Dim NameSource1 As New Object
            Dim NameSource2 As New Object
            ' PersonalNoty_IdGtlk receives the current user's CheckPersonalNotification entry. Its
            ' Sourcee chooses the personal branch, and its ApiSuccesss and ApiFaill supply the
            ' callback URL templates for the personal "Api" route.
            Dim PersonalNoty_IdGtlk As New Object
            ' MbnoEmailAddsrs receives the user's NotifyUserDetailDictionary entry. Its Mobilenoo
            ' fills the mobile-number placeholders of outgoing URLs, and its Emaill supplies the
            ' comma-separated address list from which a chat address is chosen.
            Dim MbnoEmailAddsrs As New Object
            Dim NameSource5 As New Object
            Dim NameSource6 As New Object
            Dim NameSource7 As New Object
            Dim ShowVal, ShowVal1 As Object
            ShowVal = ""
            ShowVal1 = ""
            Dim prsnlmobileno As Object = ""
            ' RspofApi ends each handled row as the text written to Notify.Response. That text is
            ' one of: the trimmed callback body, an exception message followed by the URL, the
            ' result of SendSmsViaUrl, or one of the fixed status texts below. Because it is a
            ' String, the length check before each Api update works on it directly.
            Dim RspofApi As String = ""
            ' WebReq is declared As Object and gets a template string before any use. Each Replace
            ' call returns a new string, and WebReq is rebound to it. The setting or template the
            ' text came from is therefore left with its placeholders for later rows.
            Dim WebReq As Object = ""
            Dim CrntDate As Object = ""
            ' ReqTime is set just before each HTTP callback and subtracted from the finish time to
            ' give the logged Time Taken. If the request starts at 0 ms and the reply is read at
            ' 350 ms, TotalMilliseconds logs 350. When the call throws, the catch logs the same
            ' difference instead.
            Dim ReqTime As Date
            Dim myTxId, Chnnl, RmobNo, NotifyUser, AutoNo, Str, Bal As Object
            Dim RchAmt, SmtpPort, Sourcee, ApiVall, Acquiresource, Optimizeamt, SmsTxt As Object
            Dim PrsnlMsg, FaillRspns As Object
            ' PrsnlSourcee is a String, so the personal-route tests are plain String comparisons
            ' against the exact texts "Api" and "Gtalk".
            Dim PrsnlSourcee As String
            ' Thrd1 holds the timeout in milliseconds for callbacks and SendSmsViaUrl calls. It is
            ' recomputed on every pass from NotifyTimeout.
            Dim Thrd1 As Integer
            Dim PrsnlNtfctnUsrCont1 As Integer
            ' The flag is checked only between passes. Clearing it stops the worker after the
            ' current row, including any one-second or 30-second pause.
            While notifyThread_flag(Thrd)
                ' The inner Try wraps the whole pass, from the settings lookups to the last Notify
                ' update. A failing lookup, query or send therefore ends only this pass, and the
                ' loop then tests the flag again and starts over.
                Try
                    ' Str receives the row's Status, which alone decides between the success and
                    ' failure handling below. Both Str and myTxId are reset so that each pass
                    ' starts from empty values for them.
                    Str = ""
                    myTxId = ""

                    ' Settings and templates are read again on every pass, so edits to
                    ' GlobalSettingDict or SmsTemplateDictionary apply from the next row on,
                    ' without restarting the worker.
                    NameSource = GlobalSettingDict.Item("API1")
                    NameSource1 = GlobalSettingDict.Item("API2")
                    ' NotifyVia is consulted only for users without a CheckPersonalNotification
                    ' entry. For a user with such an entry, the per-user route is taken and this
                    ' setting has no effect on that row.
                    NameSource2 = GlobalSettingDict.Item("NotifyVia")
                    ' NotifyTimeout applies to every HTTP callback and every SendSmsViaUrl call
                    ' made during this pass.
                    NameSource7 = GlobalSettingDict.Item("NotifyTimeout")
                    ' NotificationFail and NotificationSuccess are the message templates for the
                    ' chat and per-source routes, and they use upper-case placeholders. The HTTP
                    ' callback routes build their text from URL templates instead.
                    NameSource5 = SmsTemplateDictionary.Item("NotificationFail")
                    NameSource6 = SmsTemplateDictionary.Item("NotificationSuccess")
                    ' The templates are reloaded on every pass because the Replace calls below
                    ' overwrite PrsnlMsg and FaillRspns with the filled text. Without this reload,
                    ' the next row would start from the previous row's message, which no longer
                    ' contains any placeholders.
                    PrsnlMsg = NameSource6.TemplateValuee
                    FaillRspns = NameSource5.TemplateValuee
                    ShowVal = ""
                    ShowVal1 = ""
                    Acquiresource = NameSource1.Vall
                    ApiVall = NameSource.Vall
                    ' NotifyTimeout is in seconds; WebRequest.Timeout and SendSmsViaUrl get
                    ' milliseconds. A setting of 15 gives 15000 ms.
                    Thrd1 = NameSource7.Vall * 1000

                    ' The nested Using blocks close the reader, the command and this connection
                    ' only at the end of the pass. That is after the row has been sent and
                    ' updated, so the poll connection stays open for the whole delivery, alongside
                    ' the short-lived connections opened below.
                    Using ConnAutono As New MySqlConnection(ConStr)
                        ' Each worker polls only its own share of the queue: rows where AutoNo MOD
                        ' ThrdCnt equals Thrd. With ThrdCnt 4 and Thrd 1, this worker takes AutoNo
                        ' 1, 5, 9 and so on. ThrdCnt and Thrd are integers, so concatenating them
                        ' into the SQL text adds no outside input. Only the oldest unread row is
                        ' taken per pass, because of ORDER BY AutoNo with LIMIT 1.
                        Using cmdGetData As New MySqlCommand("Select Notify.AutoNo as AutoNo, RechargeTable.ClientTransId as myTxId, RechargeTable.Status As Status, RechargeTable.TransID as TransId,RechargeTable.Service as Service,RechargeTable.Amount as Amount,RechargeTable.RechargeMobileNo as RechargeMobNo,RechargeTable.UserName as UserName,Rechargetable.Source as Source,Rechargetable.smstext as SmsText,Rechargetable.Channel as chnnl,Rechargetable.simbalance as simbal from RechargeTable,Notify  " & _
                                                             "Where Notify.AutoNo = RechargeTable.AutoNo AND rechargetable.`AutoNo` MOD " & ThrdCnt & "=" & Thrd & " And Notify.ReadMsg = False " & _
                                                             "Order By Notify.AutoNo limit 1", ConnAutono)
                            ' The reader on this connection stays open for the whole pass,
                            ' including the callbacks. A MySqlConnection cannot run a second
                            ' command while its reader is open, so every balance lookup and Notify
                            ' update below opens a connection of its own.
                            ConnAutono.Open()
                            ' ExecuteReader runs the poll. Because of LIMIT 1, the reader returns
                            ' zero rows or one row.
                            Using objDr As MySqlDataReader = cmdGetData.ExecuteReader

                                ' When Read returns False, this partition has no unread row, and
                                ' control goes to the idle wait at the end of this If.
                                If objDr.Read = True Then

                                    ' myTxId takes the ClientTransId column. It fills "<mytxid>"
                                    ' in callback URLs and the mytxid and reqid fields of the
                                    ' websocket payload.
                                    myTxId = objDr.Item("myTxId")
                                    ' Status is compared after LCase against "success" and
                                    ' "failed". On the global route and the personal "Gtalk"
                                    ' route, a row with any other status is neither sent nor
                                    ' marked read during this pass.
                                    Str = objDr.Item("Status")
                                    ' AutoNo is the key that every Notify update below uses to
                                    ' close this row.
                                    AutoNo = objDr.Item("AutoNo")
                                    ' opNote takes the TransId column. It fills "<optxid>" in
                                    ' callback URLs, "<TRID>" in message templates and optxid in
                                    ' the websocket payload.
                                    opNote = objDr.Item("TransId")
                                    ' RchAmt takes the Amount column. It fills "<amt>" and
                                    ' "<AMOUNT>", and the rcamt and rcremark fields of the
                                    ' websocket payload.
                                    RchAmt = objDr.Item("Amount")
                                    ' SmtpPort holds the Service column and fills the service
                                    ' placeholders.
                                    SmtpPort = objDr.Item("Service")
                                    ' RmobNo takes the RechargeMobileNo column. It fills "<mob>"
                                    ' and "<MOBILENO>", and the rcmobile and rcremark fields.
                                    RmobNo = objDr.Item("RechargeMobNo")
                                    ' NotifyUser takes the UserName column. It is the key for
                                    ' CheckPersonalNotification, NotifyUserDetailDictionary and
                                    ' the UserInfo balance queries, and on the websocket routes it
                                    ' is also written into the stored response.
                                    NotifyUser = objDr.Item("UserName")
                                    ' Source is lower-cased so it matches the lower-case names
                                    ' tested below ("sms", "api", "gtalk", and so on). A DBNull
                                    ' Source becomes "" through ToString, and then none of those
                                    ' names match.
                                    Sourcee = LCase(objDr.Item("Source").ToString)
                                    ' SmsTxt takes the smstext column. It fills "<msg>" or "<MSG>"
                                    ' on the routes that replace them, and rcmsg in the websocket
                                    ' payload.
                                    SmsTxt = objDr.Item("SmsText")
                                    ' Chnnl takes the Channel column. It fills "<CHNL>" on the
                                    ' personal Gtalk route and rcchnnl in the websocket payload.
                                    Chnnl = objDr.Item("Chnnl")
                                    ' Optimizeamt takes the simbalance column. It fills
                                    ' "<simbalance>", "<SIMBAL>" and rcsimbal.
                                    Optimizeamt = objDr.Item("SimBal")

                                    ' The DBNull test must stay first. The string comparisons
                                    ' after it then see a string rather than DBNull. A single
                                    ' space or an empty value also becomes "NA". Two spaces are
                                    ' kept as they are.
                                    If IsDBNull(opNote) Then
                                        opNote = "NA"
                                    End If
                                    If opNote.Equals(" ") Then
                                        opNote = "NA"
                                    End If
                                    ' Worked case: a DBNull TransId becomes "NA" at the first
                                    ' test, and the two later tests then see "NA" and leave it
                                    ' alone. A value of " " passes the DBNull test unchanged and
                                    ' is replaced by the second test.
                                    If opNote = "" Then
                                        opNote = "NA"
                                    End If
                                    ' myTxId gets the same normalisation as opNote, so "<mytxid>"
                                    ' and the websocket reqid are never empty. They carry "NA"
                                    ' instead.
                                    If IsDBNull(myTxId) Then
                                        myTxId = "NA"
                                    End If
                                    If myTxId.Equals(" ") Then
                                        myTxId = "NA"
                                    End If
                                    If myTxId = "" Then
                                        myTxId = "NA"
                                    End If


                                    ' A per-user entry in CheckPersonalNotification takes
                                    ' precedence over the global NotifyVia setting. These users
                                    ' are served only by the "Api" or "Gtalk" branch below.
                                    If CheckPersonalNotification.ContainsKey(NotifyUser) Then
                                        ' PrsnlSourcee is cleared before it is read from the
                                        ' entry, so a value left from an earlier row cannot carry
                                        ' into this one.
                                        PrsnlSourcee = ""
                                        ' This lookup cannot miss, because ContainsKey has just
                                        ' been checked for the same key.
                                        PersonalNoty_IdGtlk = CheckPersonalNotification.Item(NotifyUser)
                                        PrsnlSourcee = PersonalNoty_IdGtlk.Sourcee
                                        ' PrsnlSourcee is compared case-sensitively, so only the
                                        ' exact text "Api" or "Gtalk" selects a branch. Str and
                                        ' Sourcee, by contrast, are lower-cased before comparison.
                                        If PrsnlSourcee = "Api" Then
                                            ' RspofApi is cleared first. A row whose Status is
                                            ' neither Success nor Failed therefore reaches the
                                            ' update below with an empty Response and is still
                                            ' marked read.
                                            RspofApi = ""
                                            ' Status matching ignores case, so "SUCCESS" and
                                            ' "success" both take this branch.
                                            If LCase(Str) = LCase("Success") Then
                                                ' CrntDate takes the local time at which this notice
                                                ' is prepared.
                                                CrntDate = System.DateTime.Now
                                                Using connCoDe As New MySqlConnection(ConStr)
                                                    ' The user name is passed as the @UName parameter.
                                                    ' ExecuteScalar returns the first column of the
                                                    ' first row, or Nothing when no UserInfo row has
                                                    ' that name.
                                                    Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", connCoDe)
                                                        cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                        connCoDe.Open()
                                                        ' Balance is read when the notice is sent, not when
                                                        ' the recharge ran. The value sent is therefore the
                                                        ' user's balance at this moment.
                                                        Bal = cmdCoDe.ExecuteScalar()
                                                    End Using
                                                End Using

                                                ' Replace returns a new string, so the per-user
                                                ' template in ApiSuccesss keeps its placeholders for
                                                ' the next row.
                                                WebReq = PersonalNoty_IdGtlk.ApiSuccesss
                                                ' Placeholders on the callback routes are lower case
                                                ' and matched case-sensitively. A template that
                                                ' writes "<MOB>" therefore keeps that text as
                                                ' written.
                                                WebReq = WebReq.Replace("<mob>", RmobNo) 'MOBILE NO
                                                WebReq = WebReq.Replace("<amt>", RchAmt) 'AMOUNT
                                                WebReq = WebReq.Replace("<service>", SmtpPort)
                                                WebReq = WebReq.Replace("<mytxid>", myTxId) 'client trid
                                                WebReq = WebReq.Replace("<optxid>", opNote) 'tx id
                                                ' By this point "<mytxid>" and "<optxid>" are
                                                ' already filled. Neither contains the exact text
                                                ' "<txid>", because a letter follows their "<", so
                                                ' this call touches only the plain "<txid>"
                                                ' placeholder. It receives AutoNo, the same key that
                                                ' later closes the Notify row.
                                                WebReq = WebReq.Replace("<txid>", AutoNo) 'TX ID---PARENT ID
                                                ' "<simbalance>" does not contain "<balance>" as a
                                                ' substring, so filling "<balance>" first leaves
                                                ' "<simbalance>" intact for the next line. Bal is
                                                ' the balance read just above.
                                                WebReq = WebReq.Replace("<balance>", Bal) 'BALANCE
                                                WebReq = WebReq.Replace("<simbalance>", Optimizeamt)
                                                ' "<msg>" is replaced last, so any placeholder text
                                                ' that appears inside the client message is not
                                                ' expanded by the earlier Replace calls.
                                                WebReq = WebReq.Replace("<msg>", SmsTxt) 'client msg
                                                Try
                                                    ' ReqTime is taken before the log entry and the
                                                    ' request. Time Taken therefore covers URL parsing,
                                                    ' connecting and reading the whole body.
                                                    ReqTime = System.DateTime.Now
                                                    NotifyLog = NotifyLog.Insert(0, ReqTime & " Request for Personal Notification Success : " & WebReq & vbNewLine)
                                                    ' WebRequest.Create parses WebReq as an absolute
                                                    ' URI. A malformed URL or an unsupported scheme
                                                    ' throws here and goes to the same catch as a failed
                                                    ' call, so the URL ends up in Response.
                                                    Dim req As WebRequest = WebRequest.Create(WebReq)
                                                    ' The timeout covers GetResponse. A callback that
                                                    ' takes longer than NotifyTimeout ends in the catch
                                                    ' below.
                                                    req.Timeout = Thrd1
                                                    ' GetResponse throws a WebException for non-success
                                                    ' HTTP statuses. In that case the body is not read
                                                    ' here, and the catch stores the exception message
                                                    ' instead.
                                                    Using res As WebResponse = req.GetResponse()
                                                        ' The body is read as text through a StreamReader.
                                                        ' Its encoding is taken from a byte-order mark if
                                                        ' one is present; otherwise UTF-8 is assumed.
                                                        Dim receiveStream As Stream = res.GetResponseStream()
                                                        Using sr As New StreamReader(receiveStream)
                                                            RspofApi = sr.ReadToEnd
                                                        End Using
                                                    End Using
                                                    ' Trim is the Visual Basic function and strips only
                                                    ' leading and trailing spaces. A body of "  OK  " is
                                                    ' stored as "OK".
                                                    RspofApi = Trim(RspofApi)
                                                    Dim edate As Date = System.DateTime.Now
                                                    ' TotalMilliseconds includes fractions, so the
                                                    ' logged time can show decimals.
                                                    Dim totaltime As TimeSpan = edate - ReqTime
                                                    NotifyLog = NotifyLog.Insert(0, edate & " Response From Personal Notification Success : " & RspofApi & vbNewLine)
                                                    NotifyLog = NotifyLog.Insert(0, edate & " Time Taken For Personal Notification Success  : " & totaltime.TotalMilliseconds & vbNewLine)
                                                Catch ex As Exception
                                                    ' The catch measures from the same ReqTime. A call
                                                    ' ended by the timeout therefore logs a Time Taken
                                                    ' of about the NotifyTimeout value.
                                                    Dim edate As Date = System.DateTime.Now
                                                    Dim totaltime As TimeSpan = edate - ReqTime
                                                    ' On failure the exception message and the full
                                                    ' request URL become the stored Response, so the
                                                    ' Notify row shows which callback was attempted.
                                                    RspofApi = ex.Message & " " & WebReq & "..3"

                                                    ' The stored Response here ends with the fixed text
                                                    ' "..3" after the URL. Only this catch adds it; the
                                                    ' other callback catches store just the message and
                                                    ' the URL.
                                                    NotifyLog = NotifyLog.Insert(0, "Exception In Personal Notification Success: " & ex.Message & vbNewLine)
                                                    ' The Time Taken line is inserted after the
                                                    ' exception line, so in NotifyLog it appears above
                                                    ' it. It carries the only timestamp of the pair.
                                                    NotifyLog = NotifyLog.Insert(0, edate & " Time Taken : " & totaltime.TotalMilliseconds & vbNewLine)
                                                End Try

                                            Else
                                                ' The failure branch repeats the success branch but
                                                ' uses the ApiFaill template. Any Status other than
                                                ' Success or Failed skips both branches, so no
                                                ' callback is made.
                                                If LCase(Str) = LCase("Failed") Then
                                                    ' ApiFaill is copied into WebReq before filling, so
                                                    ' the per-user template keeps its placeholders for
                                                    ' later rows.
                                                    WebReq = PersonalNoty_IdGtlk.ApiFaill
                                                    Using connCoDe As New MySqlConnection(ConStr)
                                                        Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", connCoDe)
                                                            cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                            connCoDe.Open()
                                                            Bal = cmdCoDe.ExecuteScalar()
                                                        End Using
                                                    End Using
                                                    ' The failure URL accepts the same lower-case
                                                    ' placeholders as the success URL. They are filled
                                                    ' in the same order, with "<msg>" last.
                                                    WebReq = WebReq.Replace("<mob>", RmobNo) 'MOBILE NO
                                                    WebReq = WebReq.Replace("<amt>", RchAmt) 'AMOUNT
                                                    WebReq = WebReq.Replace("<service>", SmtpPort)
                                                    WebReq = WebReq.Replace("<mytxid>", myTxId) 'client trid
                                                    WebReq = WebReq.Replace("<optxid>", opNote) 'tx id
                                                    WebReq = WebReq.Replace("<txid>", AutoNo) 'TX ID---PARENT ID
                                                    WebReq = WebReq.Replace("<balance>", Bal) 'BALANCE
                                                    WebReq = WebReq.Replace("<simbalance>", Optimizeamt)
                                                    WebReq = WebReq.Replace("<msg>", SmsTxt) 'client msg
                                                    Try
                                                        ReqTime = System.DateTime.Now
                                                        NotifyLog = NotifyLog.Insert(0, ReqTime & " Request for Personal Notification Failed : " & WebReq & vbNewLine)
                                                        Dim req As WebRequest = WebRequest.Create(WebReq)
                                                        req.Timeout = Thrd1
                                                        Using res As WebResponse = req.GetResponse()
                                                            Dim receiveStream As Stream = res.GetResponseStream()
                                                            Using sr As New StreamReader(receiveStream)
                                                                RspofApi = sr.ReadToEnd
                                                            End Using
                                                        End Using
                                                        RspofApi = Trim(RspofApi)
                                                        Dim edate As Date = System.DateTime.Now
                                                        Dim totaltime As TimeSpan = edate - ReqTime
                                                        NotifyLog = NotifyLog.Insert(0, edate & " Response From Personal Notification Failed : " & RspofApi & vbNewLine)
                                                        NotifyLog = NotifyLog.Insert(0, edate & " Time Taken For Personal Notification Failed : " & totaltime.TotalMilliseconds & vbNewLine)
                                                    Catch ex As Exception
                                                        Dim edate As Date = System.DateTime.Now
                                                        Dim totaltime As TimeSpan = edate - ReqTime
                                                        ' RspofApi becomes the exception message followed by
                                                        ' the full URL. The length check after this If cuts
                                                        ' it to 254 characters when it is longer than 255.
                                                        RspofApi = ex.Message & " " & WebReq

                                                        NotifyLog = NotifyLog.Insert(0, "Exception in Personal Notification Failed Response: " & ex.Message & vbNewLine)

                                                        NotifyLog = NotifyLog.Insert(0, edate & " Time Taken : " & totaltime.TotalMilliseconds & vbNewLine)
                                                    End Try
                                                End If
                                            End If
                                            ' Responses longer than 255 characters are cut to
                                            ' their first 254. A 300-character reply is stored as
                                            ' 254 characters; a reply of exactly 255 is stored
                                            ' whole.
                                            If RspofApi.Length > 255 Then RspofApi = RspofApi.Substring(0, 254)

                                            Try

                                                ' ReadMsg = True removes the row from the poll. This
                                                ' happens whether the callback succeeded or threw,
                                                ' so a failed callback is recorded once and not
                                                ' retried.
                                                Using ConnFailed As New MySqlConnection(ConStr)
                                                    ' Both the response and AutoNo are passed as
                                                    ' parameters, so quotes or SQL keywords in a
                                                    ' callback reply are stored as plain data.
                                                    Using cmdFailed As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", ConnFailed)
                                                        cmdFailed.Parameters.AddWithValue("@Response", RspofApi)
                                                        cmdFailed.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                        ConnFailed.Open()
                                                        cmdFailed.ExecuteNonQuery()
                                                    End Using
                                                End Using
                                                ' The one-second pause limits this worker to at most
                                                ' one callback per second, plus the time the call
                                                ' itself takes.
                                                Threading.Thread.Sleep(1000)

                                            Catch ex As Exception
                                                ' This fallback writes a fixed text instead of the
                                                ' response. If the first update failed because of
                                                ' the response value, the row still leaves the
                                                ' queue. If the database itself is unreachable, this
                                                ' update throws too, and the pass ends in the outer
                                                ' catch.
                                                Using CoNnEcT As New MySqlConnection(ConStr)
                                                    Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = 'Error...' " & _
                                                                                 "where AutoNo = @AutoNo", CoNnEcT)
                                                        cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                        CoNnEcT.Open()
                                                        cOmmAnD.ExecuteNonQuery()
                                                    End Using
                                                End Using
                                                ' This log line is written only after the fallback
                                                ' update succeeds. If the fallback throws as well,
                                                ' the line is skipped and the exception goes on to
                                                ' the per-pass catch.
                                                NotifyLog = NotifyLog.Insert(0, "Exception Not Inserted IN db : " & ex.Message & vbNewLine)
                                            End Try
                                        Else
                                            ' A PrsnlSourcee other than "Api" or "Gtalk" matches
                                            ' neither branch. The row is then neither sent nor
                                            ' marked read during this pass.
                                            If PrsnlSourcee = "Gtalk" Then

                                                ' Only Success and Failed are handled on this route.
                                                ' Other statuses fall through both tests without any
                                                ' update.
                                                If LCase(Str) = LCase("Success") Then


                                                    ' The personal Gtalk route needs a contact entry for
                                                    ' the user. It uses the chat address stored in
                                                    ' NotifyUserDetailDictionary.
                                                    If NotifyUserDetailDictionary.ContainsKey(NotifyUser) = True Then

                                                        ' The personal Gtalk route sends only when the user
                                                        ' also has a NotifyUserDetailDictionary entry.
                                                        ' Without one, nothing is sent and the row is not
                                                        ' marked read during this pass.
                                                        MbnoEmailAddsrs = NotifyUserDetailDictionary.Item(NotifyUser)
                                                        ' On the personal Gtalk success path, prsnlmobileno
                                                        ' is not used further, because the message goes to a
                                                        ' chat address.
                                                        prsnlmobileno = MbnoEmailAddsrs.Mobilenoo
                                                        Dim EmailAddrs As String = MbnoEmailAddsrs.Emaill


                                                        ' When several addresses are stored, the first
                                                        ' comma-separated entry containing "@gmail" is used.
                                                        ' Matching is done on the lower-cased entry, but the
                                                        ' entry is used with its original case. If no entry
                                                        ' matches, the whole comma list stays in EmailAddrs.
                                                        ' Entries are not trimmed, so a space after a comma
                                                        ' stays at the start of the address.
                                                        If EmailAddrs.Contains(",") = True Then 'email id
                                                            Dim EditAdd2 As String()
                                                            ' Worked case: a list of two entries where only the
                                                            ' second contains "@GMAIL" in capitals. The second
                                                            ' entry matches, because each entry is lower-cased
                                                            ' for the test, and it is then used with its
                                                            ' capitals.
                                                            EditAdd2 = EmailAddrs.Split(",")
                                                            For Each itm As String In EditAdd2
                                                                If LCase(itm).Contains("@gmail") = True Then
                                                                    EmailAddrs = itm
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If


                                                        ' The balance is read on a separate connection,
                                                        ' after the address has been chosen. A user without
                                                        ' a contact entry therefore triggers no balance
                                                        ' query on this route.
                                                        Using ConnCoDe As New MySqlConnection(ConStr)
                                                            Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", ConnCoDe)
                                                                cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                                ConnCoDe.Open()
                                                                Bal = cmdCoDe.ExecuteScalar()
                                                            End Using
                                                        End Using

                                                        ' Template placeholders are upper case, and
                                                        ' String.Replace is case-sensitive, so "<trid>" in a
                                                        ' template would not be filled. "<MSG>" is replaced
                                                        ' last so the client message text is not scanned for
                                                        ' other placeholders.
                                                        PrsnlMsg = PrsnlMsg.Replace("<TRID>", opNote)
                                                        PrsnlMsg = PrsnlMsg.Replace("<SERVICE>", SmtpPort)
                                                        PrsnlMsg = PrsnlMsg.Replace("<MOBILENO>", RmobNo) 'MOBILE NO
                                                        PrsnlMsg = PrsnlMsg.Replace("<AMOUNT>", RchAmt) 'AMOUNT
                                                        PrsnlMsg = PrsnlMsg.Replace("<BALANCE>", Bal) 'BALANCE
                                                        PrsnlMsg = PrsnlMsg.Replace("<DATE>", CrntDate)
                                                        ' "<CHNL>" takes the Channel column, which only this
                                                        ' personal route places into the message template.
                                                        PrsnlMsg = PrsnlMsg.Replace("<CHNL>", Chnnl)
                                                        PrsnlMsg = PrsnlMsg.Replace("<SIMBAL>", Optimizeamt)


                                                        PrsnlMsg = PrsnlMsg.Replace("<MSG>", SmsTxt) 'client msg
                                                        ' This Try covers the send and the Notify update. A
                                                        ' failure in either one leads to the 30-second wait
                                                        ' and the "Error..." update in the catch.
                                                        Try
                                                            ' Only when logged in is the row marked read.
                                                            ' Otherwise ReadMsg stays False. Because the poll
                                                            ' always takes the lowest unread AutoNo, that row is
                                                            ' picked again on the next pass, before any later
                                                            ' row of this partition.
                                                            If GtalkLogin = True Then
                                                                ' No result is read back from SendViaGtalk. The
                                                                ' stored response records the hand-off to the chat
                                                                ' session, not a confirmed delivery.
                                                                MainForm.SendViaGtalk(EmailAddrs, PrsnlMsg)
                                                                ' The response is "Send to GtalkId-->" followed by
                                                                ' the chosen address, so the Notify row shows where
                                                                ' the message was handed over. The empty string
                                                                ' appended at the end adds nothing.
                                                                RspofApi = "Send to GtalkId-->" & EmailAddrs & ""
                                                                Using CoNnEcT As New MySqlConnection(ConStr)
                                                                    ' ReadMsg = True closes the row only after
                                                                    ' SendViaGtalk has returned without throwing.
                                                                    Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", CoNnEcT)
                                                                        cOmmAnD.Parameters.AddWithValue("@Response", RspofApi)
                                                                        cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                        CoNnEcT.Open()
                                                                        cOmmAnD.ExecuteNonQuery()
                                                                    End Using
                                                                End Using


                                                            Else
                                                                Using CoNnEcT As New MySqlConnection(ConStr)
                                                                    Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = False, Response = @Response where AutoNo = @AutoNo", CoNnEcT)
                                                                        cOmmAnD.Parameters.AddWithValue("@Response", RspofApi)
                                                                        cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                        CoNnEcT.Open()
                                                                        cOmmAnD.ExecuteNonQuery()
                                                                    End Using
                                                                End Using
                                                                RspofApi = "Could not send because you are not login to Gtalk."

                                                            End If

                                                        Catch ex As Exception
                                                            ' After a send error, this worker waits 30 seconds
                                                            ' before marking the row. During that wait, no other
                                                            ' row of its partition is processed.
                                                            NotifyLog = NotifyLog.Insert(0, "Going for 30 seconds due to Error..." & vbNewLine)
                                                            Threading.Thread.Sleep(30000)
                                                            ' The row is closed with the fixed text "Error...",
                                                            ' so a send error is not retried.
                                                            Using CoNnEcT As New MySqlConnection(ConStr)
                                                                Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = 'Error...' " & _
                                                                                             "where AutoNo = @AutoNo", CoNnEcT)
                                                                    cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                    CoNnEcT.Open()
                                                                    cOmmAnD.ExecuteNonQuery()
                                                                End Using
                                                            End Using
                                                            ' This log line follows the fallback update, so it
                                                            ' is written only if that update succeeds.
                                                            NotifyLog = NotifyLog.Insert(0, "Exception Gtalk Personal not updated Success: " & ex.Message & vbNewLine)
                                                        End Try
                                                    End If
                                                Else
                                                    ' On the personal Gtalk route, a failed recharge
                                                    ' sends the NotificationFail template that is held
                                                    ' in FaillRspns.
                                                    If LCase(Str) = LCase("Failed") Then


                                                        If NotifyUserDetailDictionary.ContainsKey(NotifyUser) = True Then

                                                            MbnoEmailAddsrs = NotifyUserDetailDictionary.Item(NotifyUser)
                                                            prsnlmobileno = MbnoEmailAddsrs.Mobilenoo
                                                            Dim EmailAddrs As String = MbnoEmailAddsrs.Emaill

                                                            If EmailAddrs.Contains(",") = True Then 'email id
                                                                Dim EditAdd2 As String()
                                                                EditAdd2 = EmailAddrs.Split(",")
                                                                For Each itm As String In EditAdd2
                                                                    If LCase(itm).Contains("@gmail") = True Then
                                                                        EmailAddrs = itm
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            End If

                                                            'TRID, SERVICE, MOBILENO, AMOUNT, BALANCE, DATE, MSG
                                                            Using connCoDe As New MySqlConnection(ConStr)
                                                                Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", connCoDe)
                                                                    cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                                    connCoDe.Open()
                                                                    Bal = cmdCoDe.ExecuteScalar()
                                                                End Using
                                                            End Using


                                                            ' The failure template uses the same placeholder set
                                                            ' as the success template. "<MSG>" is again replaced
                                                            ' last.
                                                            FaillRspns = FaillRspns.Replace("<TRID>", opNote)
                                                            FaillRspns = FaillRspns.Replace("<SERVICE>", SmtpPort)
                                                            FaillRspns = FaillRspns.Replace("<MOBILENO>", RmobNo)
                                                            FaillRspns = FaillRspns.Replace("<AMOUNT>", RchAmt) 'AMOUNT
                                                            FaillRspns = FaillRspns.Replace("<BALANCE>", Bal) 'BALANCE
                                                            FaillRspns = FaillRspns.Replace("<DATE>", CrntDate)
                                                            FaillRspns = FaillRspns.Replace("<CHNL>", Chnnl)
                                                            FaillRspns = FaillRspns.Replace("<SIMBAL>", Optimizeamt)
                                                            FaillRspns = FaillRspns.Replace("<MSG>", SmsTxt)

                                                            ' Here "<mobileno>" is replaced before "<message>",
                                                            ' so message text that contains "<mobileno>" is not
                                                            ' altered.
                                                            WebReq = WebReq.Replace("<mobileno>", prsnlmobileno)
                                                            WebReq = WebReq.Replace("<message>", Uri.EscapeDataString(FaillRspns))

                                                            Try
                                                                If GtalkLogin = True Then
                                                                    ' FaillRspns, filled above, is sent as plain text.
                                                                    ' The percent-escaping applies only to the copy
                                                                    ' placed into WebReq.
                                                                    MainForm.SendViaGtalk(EmailAddrs, FaillRspns)
                                                                    RspofApi = "Send to GtalkId-->" & EmailAddrs & ""
                                                                    Using CoNnEcT As New MySqlConnection(ConStr)
                                                                        Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", CoNnEcT)
                                                                            cOmmAnD.Parameters.AddWithValue("@Response", RspofApi)
                                                                            cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                            CoNnEcT.Open()
                                                                            cOmmAnD.ExecuteNonQuery()
                                                                        End Using
                                                                    End Using

                                                                Else
                                                                    Using CoNnEcT As New MySqlConnection(ConStr)
                                                                        Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = False, Response = @Response where AutoNo = @AutoNo", CoNnEcT)
                                                                            cOmmAnD.Parameters.AddWithValue("@Response", RspofApi)
                                                                            cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                            CoNnEcT.Open()
                                                                            cOmmAnD.ExecuteNonQuery()
                                                                        End Using
                                                                    End Using
                                                                    RspofApi = "Could not send because you are not login to Gtalk."
                                                                End If
                                                            Catch ex As Exception
                                                                NotifyLog = NotifyLog.Insert(0, "Going for 30 seconds due to Error..." & vbNewLine)
                                                                Threading.Thread.Sleep(30000)
                                                                Using CoNnEcT As New MySqlConnection(ConStr)
                                                                    Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = 'Error...' " & _
                                                                                                 "where AutoNo = @AutoNo", CoNnEcT)
                                                                        cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                        CoNnEcT.Open()
                                                                        cOmmAnD.ExecuteNonQuery()
                                                                    End Using
                                                                End Using
                                                                ' As on the success route, this line is logged only
                                                                ' when the fallback update has gone through.
                                                                NotifyLog = NotifyLog.Insert(0, "Exception Gtalk Personal not updated Failed: " & ex.Message & vbNewLine)
                                                            End Try
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Else

                                        ' Users without a per-user entry reach this point. Success
                                        ' and Failed take the two halves below, and any other
                                        ' status takes neither.
                                        If LCase(Str) = LCase("Success") Then

                                            ' "<DATE>" on the per-source route receives this
                                            ' value. When a Date is inserted into text, it is
                                            ' formatted by the current culture.
                                            CrntDate = System.DateTime.Now

                                            ' NotifyVia is lower-cased, so "API" and "api" both
                                            ' select the global callback. Any other value goes to
                                            ' per-source delivery through the user's contact
                                            ' entry.
                                            Select Case (LCase(NameSource2.Vall))

                                                ' The "api" case sends the global HTTP callback for
                                                ' every row. The row's own Source is not checked on
                                                ' this path.
                                                Case ("api")
                                                    ' The balance is read before the URL is built,
                                                    ' because "<balance>" is filled from it.
                                                    Using connCoDe As New MySqlConnection(ConStr)
                                                        Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", connCoDe)
                                                            cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                            connCoDe.Open()
                                                            Bal = cmdCoDe.ExecuteScalar()
                                                        End Using
                                                    End Using
                                                    ' Success callbacks use setting API2
                                                    ' (Acquiresource). Failure callbacks use API1
                                                    ' (ApiVall). Replace leaves the setting's own text
                                                    ' untouched for the next row.
                                                    prsnlmobileno = ""
                                                    ' If the user has no contact entry, prsnlmobileno
                                                    ' stays the empty string set above. "<prntmob>" is
                                                    ' then removed from the URL rather than left in
                                                    ' place.
                                                    If NotifyUserDetailDictionary.ContainsKey(NotifyUser) = True Then
                                                        MbnoEmailAddsrs = NotifyUserDetailDictionary.Item(NotifyUser)
                                                        prsnlmobileno = MbnoEmailAddsrs.Mobilenoo
                                                    End If
                                                    ' Only the global api route fills "<prntmob>". The
                                                    ' personal Api templates do not replace it, so it
                                                    ' would stay as literal text there.
                                                    WebReq = Acquiresource
                                                    ' As on the personal route, the longer id
                                                    ' placeholders are filled before "<txid>".
                                                    WebReq = WebReq.Replace("<mytxid>", myTxId) 'client trid
                                                    WebReq = WebReq.Replace("<optxid>", opNote) 'tx id
                                                    WebReq = WebReq.Replace("<txid>", AutoNo) 'TX ID---PARENT ID
                                                    WebReq = WebReq.Replace("<mob>", RmobNo) 'MOBILE NO
                                                    WebReq = WebReq.Replace("<amt>", RchAmt) 'AMOUNT
                                                    WebReq = WebReq.Replace("<service>", SmtpPort)
                                                    WebReq = WebReq.Replace("<prntmob>", prsnlmobileno)
                                                    WebReq = WebReq.Replace("<balance>", Bal) 'BALANCE
                                                    WebReq = WebReq.Replace("<simbalance>", Optimizeamt)
                                                    ' "<msg>" is filled last, so the client message is
                                                    ' not re-scanned for the other placeholders.
                                                    WebReq = WebReq.Replace("<msg>", SmsTxt) 'client msg

                                                    ' This Try wraps only the callback, so a failed call
                                                    ' still reaches the truncation and the Notify update
                                                    ' below.
                                                    Try
                                                        ReqTime = System.DateTime.Now
                                                        ' NotifyLog entries are inserted at position 0, so
                                                        ' the newest line comes first. Each request line is
                                                        ' logged before the call and its response after it,
                                                        ' giving the order request, response, time taken.
                                                        NotifyLog = NotifyLog.Insert(0, ReqTime & " Request for Success API : " & WebReq & vbNewLine)
                                                        Dim req As WebRequest = WebRequest.Create(WebReq)
                                                        req.Timeout = Thrd1
                                                        Using res As WebResponse = req.GetResponse()
                                                            Dim receiveStream As Stream = res.GetResponseStream()
                                                            Using sr As New StreamReader(receiveStream)
                                                                RspofApi = sr.ReadToEnd
                                                            End Using
                                                        End Using
                                                        RspofApi = Trim(RspofApi)
                                                        Dim edate As Date = System.DateTime.Now
                                                        Dim totaltime As TimeSpan = edate - ReqTime
                                                        NotifyLog = NotifyLog.Insert(0, edate & " Response From Success API : " & RspofApi & vbNewLine)
                                                        NotifyLog = NotifyLog.Insert(0, edate & " Time Taken For Success API : " & totaltime.TotalMilliseconds & vbNewLine)
                                                    Catch ex As Exception
                                                        Dim edate As Date = System.DateTime.Now
                                                        Dim totaltime As TimeSpan = edate - ReqTime
                                                        RspofApi = ex.Message & " " & WebReq
                                                        NotifyLog = NotifyLog.Insert(0, "Exception Api Success: " & ex.Message & vbNewLine)
                                                        NotifyLog = NotifyLog.Insert(0, edate & " Time Taken : " & totaltime.TotalMilliseconds & vbNewLine)
                                                    End Try

                                                    ' The same truncation as in the personal route:
                                                    ' above 255 characters, the first 254 are kept.
                                                    If RspofApi.Length > 255 Then RspofApi = RspofApi.Substring(0, 254)

                                                    Try

                                                        ' The row is closed whatever the callback returned.
                                                        ' The receiver's reply is kept in Response for later
                                                        ' reading.
                                                        Using ConnFailed As New MySqlConnection(ConStr)
                                                            Using cmdFailed As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", ConnFailed)
                                                                cmdFailed.Parameters.AddWithValue("@Response", RspofApi)
                                                                cmdFailed.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                ConnFailed.Open()
                                                                cmdFailed.ExecuteNonQuery()
                                                            End Using
                                                        End Using
                                                        ' The one-second pause follows both a successful
                                                        ' update and the fallback update, so API callbacks
                                                        ' are throttled either way.
                                                        Threading.Thread.Sleep(1000)
                                                    Catch ex As Exception
                                                        ' The fallback stores the fixed "Error..." text. A
                                                        ' reply that could not be written is then kept only
                                                        ' in the NotifyLog lines above.
                                                        Using CoNnEcT As New MySqlConnection(ConStr)
                                                            Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = 'Error...' " & _
                                                                                                   "where AutoNo = @AutoNo", CoNnEcT)
                                                                cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                CoNnEcT.Open()
                                                                cOmmAnD.ExecuteNonQuery()
                                                            End Using
                                                        End Using
                                                        Threading.Thread.Sleep(1000)

                                                        ' This log line is written only after the fallback
                                                        ' update and its pause.
                                                        NotifyLog = NotifyLog.Insert(0, "Exception Not Updated in db Success: " & ex.Message & vbNewLine)
                                                    End Try

                                                ' Per-source delivery. Rows whose user has no
                                                ' contact entry skip sending and are marked read
                                                ' with a fixed response.
                                                Case Else
                                                    PrsnlNtfctnUsrCont1 = NotifyUserDetailDictionary.Count
                                                    If NotifyUserDetailDictionary.ContainsKey(NotifyUser) = True Then
                                                        MbnoEmailAddsrs = NotifyUserDetailDictionary.Item(NotifyUser)
                                                        prsnlmobileno = MbnoEmailAddsrs.Mobilenoo
                                                        Dim EmailAddrs As String = MbnoEmailAddsrs.Emaill


                                                        ' Unlike the personal Gtalk route, the entry is
                                                        ' chosen by the row's Source. With no comma in the
                                                        ' stored value, the whole value is used whatever its
                                                        ' domain. For sources without an address rule, such
                                                        ' as "sms", the whole list is kept too.
                                                        If EmailAddrs.Contains(",") = True Then 'email id
                                                            Dim EditAdd2 As String()
                                                            EditAdd2 = EmailAddrs.Split(",")
                                                            For Each itm As String In EditAdd2
                                                                ' The address is chosen by the row's Source. The
                                                                ' first entry that meets any rule wins. Within one
                                                                ' entry the rules are tried in the order written, so
                                                                ' a "gtalk" row takes the first entry containing
                                                                ' "@gmail" or the configured XMPP server name,
                                                                ' whichever entry comes first.
                                                                If (Sourcee = "yahoo" And LCase(itm).Contains("@yahoo")) Then 'yahoo id
                                                                    EmailAddrs = itm
                                                                    Exit For
                                                                End If
                                                                If (Sourcee = "gtalk" And LCase(itm).Contains("@gmail")) Then 'gtalk id
                                                                    EmailAddrs = itm
                                                                    Exit For
                                                                End If
                                                                ' The empty check is needed because
                                                                ' String.Contains("") is always true. Without it, an
                                                                ' unset server name would make the first entry match
                                                                ' for every gtalk row.
                                                                If objXmppGtalk.Server <> "" Then
                                                                    ' objXmppGtalk.Server is compared as written, while
                                                                    ' itm is lower-cased. A server name containing
                                                                    ' capitals therefore never matches any entry.
                                                                    If (Sourcee = "gtalk" And LCase(itm).Contains(objXmppGtalk.Server)) Then 'gtalk id
                                                                        EmailAddrs = itm
                                                                        Exit For
                                                                    End If
                                                                End If
                                                                ' For "fb" and "rg", only entries containing the
                                                                ' domain written here qualify. Comparison is against
                                                                ' the lower-cased entry, so these domains must stay
                                                                ' lower case.
                                                                If (Sourcee = "fb" And LCase(itm).Contains("@chat.facebook.com")) Then 'fb id
                                                                    EmailAddrs = itm
                                                                    Exit For
                                                                End If
                                                                ' For "rg", only an entry containing the literal
                                                                ' domain in this test qualifies. The part before "@"
                                                                ' later becomes the payload's "to" field.
                                                                If (Sourcee = "rg" And LCase(itm).Contains("@zalnolio.in")) Then 'rg id
                                                                    EmailAddrs = itm
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If

                                                        ' The balance is read after the address has been
                                                        ' chosen. It fills "<BALANCE>" and the websocket
                                                        ' rcbal field.
                                                        Using connCoDe As New MySqlConnection(ConStr)
                                                            Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", connCoDe)
                                                                cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                                connCoDe.Open()
                                                                Bal = cmdCoDe.ExecuteScalar()
                                                            End Using
                                                        End Using


                                                        ' GPRS-app and JSON sources use their own URL only
                                                        ' while their success response is enabled and the
                                                        ' URL is marked active. Every other source, and
                                                        ' these two otherwise, use InternetUrl4rmSettting.
                                                        If Sourcee = "gprsapp" Then 'checkbox inactive
                                                            ' AndroidUrl is used only when both GprsAppSucccResp
                                                            ' and AndroidUrlActive are True.
                                                            If GprsAppSucccResp = True And AndroidUrlActive Then 'url active
                                                                WebReq = AndroidUrl
                                                            Else
                                                                WebReq = InternetUrl4rmSettting
                                                            End If
                                                        Else
                                                            If Sourcee = "json" Then 'checkbox inactive
                                                                If JsonSucccResp = True And JsonUrlActive Then 'url active
                                                                    WebReq = JsonUrl
                                                                Else
                                                                    WebReq = InternetUrl4rmSettting
                                                                End If
                                                            Else
                                                                ' InternetUrl4rmSettting is the shared URL template
                                                                ' for every other source. For chat sources, a WebReq
                                                                ' is built from it but never sent over HTTP.
                                                                WebReq = InternetUrl4rmSettting
                                                            End If
                                                        End If
                                                        ' The success template gets "<TXID>" (AutoNo) here.
                                                        ' "<MSG>", "<CHNL>" and "<SIMBAL>" are not filled on
                                                        ' this route, so they stay literal if the template
                                                        ' contains them.
                                                        PrsnlMsg = PrsnlMsg.Replace("<TXID>", AutoNo)
                                                        PrsnlMsg = PrsnlMsg.Replace("<TRID>", opNote)
                                                        PrsnlMsg = PrsnlMsg.Replace("<SERVICE>", SmtpPort)
                                                        PrsnlMsg = PrsnlMsg.Replace("<MOBILENO>", RmobNo)
                                                        PrsnlMsg = PrsnlMsg.Replace("<AMOUNT>", RchAmt) 'AMOUNT
                                                        PrsnlMsg = PrsnlMsg.Replace("<BALANCE>", Bal) 'BALANCE
                                                        ' "<DATE>" receives CrntDate, which was set at the
                                                        ' start of this Success branch.
                                                        PrsnlMsg = PrsnlMsg.Replace("<DATE>", CrntDate)

                                                        ' "<mobileno>" is replaced before "<message>", so a
                                                        ' message containing that placeholder is sent as
                                                        ' written.
                                                        WebReq = WebReq.Replace("<mobileno>", prsnlmobileno)
                                                        ' Uri.EscapeDataString percent-encodes the filled
                                                        ' message so it fits in a URL. "Rs 100 & ok" becomes
                                                        ' "Rs%20100%20%26%20ok".
                                                        WebReq = WebReq.Replace("<message>", Uri.EscapeDataString(PrsnlMsg))

                                                        ' Each source is gated by its own success flag. When
                                                        ' the flag is off, nothing is sent, but the row is
                                                        ' still marked read below with the "InActive" text.
                                                        If Sourcee = "sms" Then
                                                            ' SendSmsViaUrl's return value becomes the stored
                                                            ' response, so whatever it returns is what the
                                                            ' Notify row shows for this row.
                                                            If SmsSucccResp = True Then ' RES CONTACT NO 
                                                                ' "s" is passed on the success route and "f" on the
                                                                ' failure route. The timeout is the same
                                                                ' NotifyTimeout in milliseconds.
                                                                RspofApi = MainForm.SendSmsViaUrl(WebReq, "s", Thrd1)
                                                            Else
                                                                ' The InActive texts are stored in Response as
                                                                ' written, so the Notify row shows which flag
                                                                ' stopped the notice.
                                                                RspofApi = "Could Not sent due to Sms(Success) is InActive."
                                                            End If
                                                        Else
                                                            ' "api" here is the row's Source text. It is
                                                            ' unrelated to the "api" value of NotifyVia that the
                                                            ' Select tested.
                                                            If Sourcee = "api" Then
                                                                If ApiSucccResp = True Then ' RES CONTACT NO 
                                                                    RspofApi = MainForm.SendSmsViaUrl(WebReq, "s", Thrd1)
                                                                Else
                                                                    RspofApi = "Could Not sent due to Api(Success) is InActive."
                                                                End If
                                                            Else
                                                                ' gprsweb has no dedicated URL and always sends to
                                                                ' InternetUrl4rmSettting.
                                                                If Sourcee = "gprsweb" Then
                                                                    If GprsWebSucccResp = True Then ' RES CONTACT NO 
                                                                        RspofApi = MainForm.SendSmsViaUrl(WebReq, "s", Thrd1)
                                                                    Else
                                                                        RspofApi = "Could Not sent due to GprsWeb(Success) is InActive."
                                                                    End If
                                                                Else
                                                                    ' GprsAppSucccResp gates this send and also chose
                                                                    ' AndroidUrl above. When it is False, nothing is
                                                                    ' sent, so the URL choice makes no difference.
                                                                    If Sourcee = "gprsapp" Then
                                                                        If GprsAppSucccResp = True Then ' RES CONTACT NO 
                                                                            RspofApi = MainForm.SendSmsViaUrl(WebReq, "s", Thrd1)
                                                                        Else
                                                                            RspofApi = "Could Not sent due to GprsApp(Success) is InActive."
                                                                        End If
                                                                    Else
                                                                        ' As with gprsapp, JsonSucccResp both gates this
                                                                        ' send and chose JsonUrl above.
                                                                        If Sourcee = "json" Then
                                                                            If JsonSucccResp = True Then ' RES CONTACT NO 
                                                                                RspofApi = MainForm.SendSmsViaUrl(WebReq, "s", Thrd1)
                                                                            Else
                                                                                RspofApi = "Could Not sent due to JsonWeb(Success) is InActive."
                                                                            End If
                                                                        Else
                                                                            If Sourcee = "gtalk" Then
                                                                                ' MessengerSucccResp gates all chat sources
                                                                                ' together: gtalk, yahoo, fb and rg.
                                                                                If MessengerSucccResp = True Then
                                                                                    ' GtalkLogin is checked at send time. Without a
                                                                                    ' login, the row is still marked read below with the
                                                                                    ' "not login" text and is not retried, unlike the
                                                                                    ' personal Gtalk route.
                                                                                    If GtalkLogin = True Then
                                                                                        MainForm.SendViaGtalk(EmailAddrs, PrsnlMsg)
                                                                                        ' The response text here begins "Send to Id-->" and
                                                                                        ' is followed by the chosen address.
                                                                                        RspofApi = "Send to Id-->" & EmailAddrs & ""
                                                                                    Else
                                                                                        RspofApi = "Could not send because you are not login to Xmpp."
                                                                                    End If
                                                                                Else
                                                                                    RspofApi = "Could Not sent due to Xmpp(Success) is InActive."
                                                                                End If
                                                                            Else
                                                                                If Sourcee = "yahoo" Then
                                                                                    If MessengerSucccResp = True Then
                                                                                        ' YahooIn must be True for the hand-off. Otherwise
                                                                                        ' the row is marked read with the "not login" text.
                                                                                        If YahooIn = True Then
                                                                                            WId = ""
                                                                                            WMessage = ""
                                                                                            ' Substring(0, IndexOf("@")) keeps the part before
                                                                                            ' the first "@", so "name@host" becomes "name". With
                                                                                            ' no "@", IndexOf returns -1 and Substring throws.
                                                                                            ' The pass then ends in the per-pass catch, and the
                                                                                            ' row stays unread.
                                                                                            EmailAddrs = EmailAddrs.Substring(0, EmailAddrs.IndexOf("@"))
                                                                                            WId = EmailAddrs
                                                                                            WMessage = PrsnlMsg
                                                                                            ' The message is handed over through the shared WId,
                                                                                            ' WMessage and Sent fields rather than sent here.
                                                                                            ' Sent is raised last, after the id and text are in
                                                                                            ' place, and the stored response records only that
                                                                                            ' hand-off.
                                                                                            Sent = True
                                                                                            ' The response holds the shortened id, because
                                                                                            ' EmailAddrs was cut above.
                                                                                            RspofApi = "Send to YahooId-->" & EmailAddrs & ""
                                                                                        Else
                                                                                            RspofApi = "Could not send because you are not login to Yahoo."
                                                                                        End If
                                                                                    Else
                                                                                        RspofApi = "Could Not sent due to Yahoo(Success) is InActive."
                                                                                    End If
                                                                                Else
                                                                                    If Sourcee = "fb" Then
                                                                                        If MessengerSucccResp = True Then
                                                                                            ' FbIn gates this hand-off in the same way that
                                                                                            ' YahooIn gates the yahoo one.
                                                                                            If FbIn = True Then
                                                                                                WIdFb = ""
                                                                                                WMessageFb = ""
                                                                                                ' Facebook ids are cut at "@" in the same way. The
                                                                                                ' same -1 case applies when there is no "@".
                                                                                                EmailAddrs = EmailAddrs.Substring(0, EmailAddrs.IndexOf("@"))
                                                                                                WIdFb = EmailAddrs
                                                                                                WMessageFb = PrsnlMsg
                                                                                                ' SentFb is raised only after WIdFb and WMessageFb
                                                                                                ' are filled.
                                                                                                SentFb = True
                                                                                                ' The stored response carries the shortened Facebook
                                                                                                ' id, cut at "@" just above.
                                                                                                RspofApi = "Send to Fb Id-->" & EmailAddrs & ""
                                                                                            Else
                                                                                                RspofApi = "Could not send because you are not login to Fb."
                                                                                            End If
                                                                                        Else
                                                                                            RspofApi = "Could Not sent due to Fb(Success) is InActive."
                                                                                        End If
                                                                                    Else
                                                                                        If Sourcee = "rg" Then
                                                                                            ' MessengerSucccResp gates rg along with the other
                                                                                            ' chat sources.
                                                                                            If MessengerSucccResp = True Then

                                                                                                ' Both conditions are required: the outgoing socket
                                                                                                ' flag, and the exact status text "LOGIN_SUCCESS",
                                                                                                ' which is compared case-sensitively.
                                                                                                If WebSocProvOut = True And WebSocProvOutStatus = "LOGIN_SUCCESS" Then

                                                                                                    ' The "to" field carries only the part of the
                                                                                                    ' address before "@".
                                                                                                    EmailAddrs = EmailAddrs.Substring(0, EmailAddrs.IndexOf("@"))

                                                                                                    ' DataList is an ArrayList holding one record, so
                                                                                                    ' Json.NET writes it as a one-element array in the
                                                                                                    ' message field.
                                                                                                    Dim DataList As New ArrayList
                                                                                                    ' Json.NET takes the JSON field names from these
                                                                                                    ' anonymous-type member names, so renaming a member
                                                                                                    ' changes the wire format. rcremark joins mobile,
                                                                                                    ' amount and service with "*": RmobNo 12345, RchAmt
                                                                                                    ' 100 and service S1 give "12345*100*S1". rcstatus
                                                                                                    ' is "success" here and "fail" on the failure route.
                                                                                                    DataList.Add(New With {.mob = "", .rctype = "", .rcservice = SmtpPort, .rcmobile = RmobNo, .rcamt = RchAmt, .rcpin = "", .mytxid = myTxId, .optxid = opNote, .txid = AutoNo, .rcchnnl = Chnnl, .rcsimbal = Optimizeamt, .rcmsg = SmsTxt, .rcbal = Bal, .rcremark = RmobNo & "*" & RchAmt & "*" & SmtpPort, .rctime = "", .rcstatus = "success"})

                                                                                                    ' DataListFinal wraps the envelope in an outer
                                                                                                    ' array, so the serialised text starts with "[" and
                                                                                                    ' holds one object.
                                                                                                    Dim DataListFinal As New ArrayList
                                                                                                    ' to and from are escaped with brackets because To
                                                                                                    ' and From are Visual Basic keywords. The payload is
                                                                                                    ' a JSON array holding one object whose message
                                                                                                    ' field is itself a one-element array. reqid carries
                                                                                                    ' myTxId, which may be "NA".
                                                                                                    DataListFinal.Add(New With {.[to] = EmailAddrs.ToString, .[from] = WebSocProvName.ToString, .errormsg = "", .status = "", .message = DataList, .reqid = myTxId, .type = "NOTIFY_RESPONSE"})
                                                                                                    ' The stored response names the reseller user, not
                                                                                                    ' the chat address the notice went to.
                                                                                                    WebSocProvUrlOut.Send(JsonConvert.SerializeObject(DataListFinal))
                                                                                                    ' The stored response is "Send to RgId-->" followed
                                                                                                    ' by the user name. A failed Send call throws before
                                                                                                    ' this line, so the text is set only after Send has
                                                                                                    ' returned.
                                                                                                    RspofApi = "Send to RgId-->" & NotifyUser
                                                                                                    ' ProvNotifyLog gates an appended copy of each sent
                                                                                                    ' payload in Prov_Notify_Send.txt. The send has
                                                                                                    ' already happened, whether or not that copy
                                                                                                    ' succeeds.
                                                                                                    If ProvNotifyLog = True Then
                                                                                                        Try
                                                                                                            ' "\bin\debug" is removed regardless of case
                                                                                                            ' (CompareMethod.Text), so a run from
                                                                                                            ' "C:\App\bin\Debug" writes to "C:\App\Log". The Log
                                                                                                            ' folder must already exist; if it does not, the
                                                                                                            ' write fails and only an ErrorLogTab line records
                                                                                                            ' it.
                                                                                                            Dim AppPath = Replace(System.Windows.Forms.Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)
                                                                                                            ' The second argument True opens the file for
                                                                                                            ' appending, and creates it if it does not yet
                                                                                                            ' exist.
                                                                                                            Dim sw As New StreamWriter(AppPath & "\Log\Prov_Notify_Send.txt", True)
                                                                                                            ' The payload is serialised again for the log. For
                                                                                                            ' the same objects, this gives the same text that
                                                                                                            ' was sent.
                                                                                                            sw.WriteLine(JsonConvert.SerializeObject(DataListFinal))
                                                                                                            ' A timestamped separator line follows each logged
                                                                                                            ' payload, so successive sends can be told apart.
                                                                                                            sw.WriteLine(Date.Now & " ===============================================================================================================================================" & vbNewLine)
                                                                                                            ' Close flushes the appended text and releases the
                                                                                                            ' file for the next write.
                                                                                                            sw.Close()
                                                                                                        Catch ex As Exception
                                                                                                            ' Errors while writing the log go only to
                                                                                                            ' ErrorLogTab, with the stack trace and the current
                                                                                                            ' time. They do not change RspofApi or the Notify
                                                                                                            ' update.
                                                                                                            ErrorLogTab = ErrorLogTab.Insert(0, "Error in Prov_Notify_Send Log Print: " & ex.Message & ex.StackTrace & Now() & vbNewLine)
                                                                                                        End Try
                                                                                                    End If
                                                                                                Else
                                                                                                    ' A socket flag that is not True, or a status other
                                                                                                    ' than "LOGIN_SUCCESS", gives this text. The row is
                                                                                                    ' marked read with it.
                                                                                                    RspofApi = "Could not send because ZalnoLio Provider is Not Connected."
                                                                                                End If
                                                                                            Else
                                                                                                ' This text is stored when MessengerSucccResp is
                                                                                                ' off, even if the websocket is connected.
                                                                                                RspofApi = "Could Not sent due to ZalnoLio(Success) is InActive."
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If


                                                        ' This update runs for every Source that reached the
                                                        ' chain above. RspofApi is stored without the
                                                        ' 255-character cut that the api routes apply.
                                                        Try

                                                            Using ConnFailed As New MySqlConnection(ConStr)
                                                                Using cmdFailed As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", ConnFailed)
                                                                    cmdFailed.Parameters.AddWithValue("@Response", RspofApi)
                                                                    cmdFailed.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                    ConnFailed.Open()
                                                                    cmdFailed.ExecuteNonQuery()
                                                                End Using
                                                            End Using
                                                            ' Websocket notices skip the one-second pause, so rg
                                                            ' rows are not throttled the way URL and chat
                                                            ' sources are.
                                                            If Sourcee <> "rg" Then
                                                                Threading.Thread.Sleep(1000)
                                                            End If
                                                        Catch ex As Exception
                                                            ' The fallback marks the row read with "Error..." so
                                                            ' that it leaves the queue, even though the real
                                                            ' response could not be stored.
                                                            Using CoNnEcT As New MySqlConnection(ConStr)
                                                                Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = 'Error...' " & _
                                                                                                       "where AutoNo = @AutoNo", CoNnEcT)
                                                                    cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                    CoNnEcT.Open()
                                                                    cOmmAnD.ExecuteNonQuery()
                                                                End Using
                                                            End Using
                                                            If Sourcee <> "rg" Then
                                                                Threading.Thread.Sleep(1000)
                                                            End If
                                                            ' This log line is written only after the fallback
                                                            ' update succeeds.
                                                            NotifyLog = NotifyLog.Insert(0, "Exception SMS not updated Success: " & ex.Message & vbNewLine)
                                                        End Try
                                                    Else
                                                        Using CoNnEcT As New MySqlConnection(ConStr)
                                                            Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", CoNnEcT)
                                                                ' No send is attempted for a user without a contact
                                                                ' entry. The fixed text is passed as a parameter,
                                                                ' and no pause follows this update.
                                                                cOmmAnD.Parameters.AddWithValue("@Response", "Could not send because contact details are not found.")
                                                                cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                CoNnEcT.Open()
                                                                cOmmAnD.ExecuteNonQuery()
                                                            End Using
                                                        End Using
                                                    End If
                                            End Select

                                        Else

                                            ' The failure route mirrors the success route. It uses
                                            ' the failure flags, the NotificationFail template and
                                            ' "f" for SendSmsViaUrl.
                                            If LCase(Str) = LCase("Failed") Then
                                                ' CrntDate is set at the start of the failure route
                                                ' too. "<DATE>" in the failure template therefore
                                                ' shows when this notice was prepared.
                                                CrntDate = System.DateTime.Now
                                                ' This is the same NotifyVia test as on the success
                                                ' route: "api" in any case selects the global
                                                ' failure callback.
                                                Select Case (LCase(NameSource2.Vall))
                                                    Case ("api")

                                                        ' The failure callback reports the user's balance at
                                                        ' the time of sending, read on a separate
                                                        ' connection.
                                                        Using connCoDe As New MySqlConnection(ConStr)
                                                            Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", connCoDe)
                                                                cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                                connCoDe.Open()
                                                                Bal = cmdCoDe.ExecuteScalar()
                                                            End Using
                                                        End Using
                                                        ' Failure callbacks use setting API1 (ApiVall),
                                                        ' while success callbacks use API2.
                                                        prsnlmobileno = ""
                                                        ' As on the success route, a missing contact entry
                                                        ' leaves prsnlmobileno empty, so "<prntmob>" is
                                                        ' removed.
                                                        If NotifyUserDetailDictionary.ContainsKey(NotifyUser) = True Then
                                                            MbnoEmailAddsrs = NotifyUserDetailDictionary.Item(NotifyUser)
                                                            prsnlmobileno = MbnoEmailAddsrs.Mobilenoo
                                                        End If
                                                        ' ApiVall is copied into WebReq, so the stored API1
                                                        ' text keeps its placeholders for later rows.
                                                        WebReq = ApiVall
                                                        WebReq = WebReq.Replace("<mytxid>", myTxId) 'client trid
                                                        WebReq = WebReq.Replace("<optxid>", opNote) 'tx id
                                                        WebReq = WebReq.Replace("<txid>", AutoNo) 'TX ID---PARENT ID
                                                        WebReq = WebReq.Replace("<mob>", RmobNo) 'MOBILE NO
                                                        WebReq = WebReq.Replace("<amt>", RchAmt) 'AMOUNT
                                                        WebReq = WebReq.Replace("<service>", SmtpPort)
                                                        ' "<prntmob>" receives the contact entry's mobile
                                                        ' number, or an empty string.
                                                        WebReq = WebReq.Replace("<prntmob>", prsnlmobileno)
                                                        WebReq = WebReq.Replace("<balance>", Bal) 'BALANCE
                                                        WebReq = WebReq.Replace("<simbalance>", Optimizeamt)
                                                        WebReq = WebReq.Replace("<msg>", SmsTxt) 'client msg

                                                        Try
                                                            ReqTime = System.DateTime.Now
                                                            ' The failure request is logged with the filled URL
                                                            ' before the call.
                                                            NotifyLog = NotifyLog.Insert(0, ReqTime & " Request For Failed API : " & WebReq & vbNewLine)
                                                            Dim req As WebRequest = WebRequest.Create(WebReq)
                                                            ' The same NotifyTimeout, in milliseconds, limits
                                                            ' the failure callback.
                                                            req.Timeout = Thrd1
                                                            Using res As WebResponse = req.GetResponse()
                                                                Dim receiveStream As Stream = res.GetResponseStream()
                                                                Using sr As New StreamReader(receiveStream)
                                                                    RspofApi = sr.ReadToEnd
                                                                End Using
                                                            End Using
                                                            RspofApi = Trim(RspofApi)
                                                            Dim edate As Date = System.DateTime.Now
                                                            Dim totaltime As TimeSpan = edate - ReqTime
                                                            NotifyLog = NotifyLog.Insert(0, edate & " Response From Failed API : " & RspofApi & vbNewLine)
                                                            NotifyLog = NotifyLog.Insert(0, edate & " Time Taken For Failed API: " & totaltime.TotalMilliseconds & vbNewLine)
                                                        Catch ex As Exception
                                                            Dim edate As Date = System.DateTime.Now
                                                            Dim totaltime As TimeSpan = edate - ReqTime
                                                            ' The stored response is the exception text followed
                                                            ' by the URL, with no "..3" suffix.
                                                            RspofApi = ex.Message & " " & WebReq

                                                            NotifyLog = NotifyLog.Insert(0, "Exception Api Failed: " & ex.Message & vbNewLine)

                                                            NotifyLog = NotifyLog.Insert(0, edate & " Time Taken: " & totaltime.TotalMilliseconds & vbNewLine)
                                                        End Try

                                                        ' Above 255 characters, the first 254 are kept, as
                                                        ' on the other api routes.
                                                        If RspofApi.Length > 255 Then RspofApi = RspofApi.Substring(0, 254)

                                                        Try

                                                            ' The failure row is closed with the reply in
                                                            ' Response, whether the call succeeded or threw.
                                                            Using ConnFailed As New MySqlConnection(ConStr)
                                                                Using cmdFailed As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", ConnFailed)
                                                                    cmdFailed.Parameters.AddWithValue("@Response", RspofApi)
                                                                    cmdFailed.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                    ConnFailed.Open()
                                                                    cmdFailed.ExecuteNonQuery()
                                                                End Using
                                                            End Using
                                                            ' The same one-second pause throttles failure
                                                            ' callbacks.
                                                            Threading.Thread.Sleep(1000)
                                                        Catch ex As Exception
                                                            Using CoNnEcT As New MySqlConnection(ConStr)
                                                                ' This fallback stores "Error.." with two dots,
                                                                ' whereas the success routes store "Error..." with
                                                                ' three. Anything that reads Response must accept
                                                                ' both.
                                                                Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = 'Error..' " & _
                                                                                       "where AutoNo = @AutoNo", CoNnEcT)
                                                                    cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                    CoNnEcT.Open()
                                                                    cOmmAnD.ExecuteNonQuery()
                                                                End Using
                                                            End Using
                                                            ' The pause also follows the fallback update, so
                                                            ' throttling holds even when the first update
                                                            ' throws.
                                                            Threading.Thread.Sleep(1000)
                                                            ' This log line is written only after the fallback
                                                            ' update has run.
                                                            NotifyLog = NotifyLog.Insert(0, "Exception Api not updated Failed: " & ex.Message & vbNewLine)
                                                        End Try

                                                    Case Else
                                                        ' Without a contact entry, the row is closed with
                                                        ' the fixed text at the Else at the end of this
                                                        ' case.
                                                        If NotifyUserDetailDictionary.ContainsKey(NotifyUser) = True Then
                                                            MbnoEmailAddsrs = NotifyUserDetailDictionary.Item(NotifyUser)
                                                            prsnlmobileno = MbnoEmailAddsrs.Mobilenoo
                                                            Dim EmailAddrs As String = MbnoEmailAddsrs.Emaill

                                                            ' The entry is chosen by Source with the same rules
                                                            ' as on the success route.
                                                            If EmailAddrs.Contains(",") = True Then 'email id
                                                                Dim EditAdd2 As String()
                                                                EditAdd2 = EmailAddrs.Split(",")
                                                                For Each itm As String In EditAdd2
                                                                    If (Sourcee = "yahoo" And LCase(itm).Contains("@yahoo")) Then 'yahoo id
                                                                        EmailAddrs = itm
                                                                        Exit For
                                                                    End If
                                                                    If (Sourcee = "gtalk" And LCase(itm).Contains("@gmail")) Then 'gtalk id
                                                                        EmailAddrs = itm
                                                                        Exit For
                                                                    End If
                                                                    ' An empty server name is skipped, as on the success
                                                                    ' route, because every string contains "".
                                                                    If objXmppGtalk.Server <> "" Then
                                                                        If (Sourcee = "gtalk" And LCase(itm).Contains(objXmppGtalk.Server)) Then 'gtalk id
                                                                            EmailAddrs = itm
                                                                            Exit For
                                                                        End If
                                                                    End If
                                                                    If (Sourcee = "fb" And LCase(itm).Contains("@chat.facebook.com")) Then 'fb id
                                                                        EmailAddrs = itm
                                                                        Exit For
                                                                    End If
                                                                    If (Sourcee = "rg" And LCase(itm).Contains("@zalnolio.in")) Then 'rg id
                                                                        EmailAddrs = itm
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            End If
                                                            ' The balance fills "<BALANCE>" in the failure
                                                            ' template and rcbal in the websocket payload.
                                                            Using connCoDe As New MySqlConnection(ConStr)
                                                                Using cmdCoDe As New MySqlCommand("select Balance from UserInfo where UName=@UName", connCoDe)
                                                                    cmdCoDe.Parameters.AddWithValue("@UName", NotifyUser)
                                                                    connCoDe.Open()
                                                                    Bal = cmdCoDe.ExecuteScalar()
                                                                End Using
                                                            End Using
                                                            ' Failure delivery checks GprsAppFaillResp and
                                                            ' JsonFaillResp, not the success flags, when
                                                            ' choosing the dedicated URL.
                                                            If Sourcee = "gprsapp" Then 'checkbox inactive
                                                                ' AndroidUrl is used only when both GprsAppFaillResp
                                                                ' and AndroidUrlActive are True.
                                                                If GprsAppFaillResp = True And AndroidUrlActive Then 'url active
                                                                    WebReq = AndroidUrl
                                                                Else
                                                                    WebReq = InternetUrl4rmSettting
                                                                End If
                                                            Else
                                                                If Sourcee = "json" Then 'checkbox inactive
                                                                    If JsonFaillResp = True And JsonUrlActive Then 'url active
                                                                        WebReq = JsonUrl
                                                                    Else
                                                                        WebReq = InternetUrl4rmSettting
                                                                    End If
                                                                Else
                                                                    ' Every other source uses InternetUrl4rmSettting,
                                                                    ' including chat sources whose URL is never sent.
                                                                    WebReq = InternetUrl4rmSettting
                                                                End If
                                                            End If

                                                            ' As on the success route, only "<TXID>", "<TRID>",
                                                            ' "<SERVICE>", "<MOBILENO>", "<AMOUNT>", "<BALANCE>"
                                                            ' and "<DATE>" are filled in the failure template
                                                            ' here.
                                                            FaillRspns = FaillRspns.Replace("<TXID>", AutoNo)
                                                            ' "<TRID>" takes opNote, which is "NA" when TransId
                                                            ' was empty, a single space or DBNull.
                                                            FaillRspns = FaillRspns.Replace("<TRID>", opNote)
                                                            FaillRspns = FaillRspns.Replace("<SERVICE>", SmtpPort)
                                                            FaillRspns = FaillRspns.Replace("<MOBILENO>", RmobNo)
                                                            FaillRspns = FaillRspns.Replace("<AMOUNT>", RchAmt) 'AMOUNT
                                                            FaillRspns = FaillRspns.Replace("<BALANCE>", Bal) 'BALANCE
                                                            FaillRspns = FaillRspns.Replace("<DATE>", CrntDate)

                                                            ' "<mobileno>" is filled before "<message>", so text
                                                            ' inside the message that contains "<mobileno>" is
                                                            ' left unchanged.
                                                            WebReq = WebReq.Replace("<mobileno>", prsnlmobileno)
                                                            ' The failure text is percent-encoded before it goes
                                                            ' into the URL, in the same way as the success text.
                                                            WebReq = WebReq.Replace("<message>", Uri.EscapeDataString(FaillRspns))

                                                            ' Each source is gated by its own failure flag. When
                                                            ' a flag is off, nothing is sent, and the InActive
                                                            ' text is stored.
                                                            If Sourcee = "sms" Then
                                                                If SmsFaillResp = True Then ' RES CONTACT NO 
                                                                    ' "f" marks the failure route for SendSmsViaUrl, and
                                                                    ' Thrd1 is the timeout.
                                                                    RspofApi = MainForm.SendSmsViaUrl(WebReq, "f", Thrd1)
                                                                Else
                                                                    RspofApi = "Could Not sent due to Sms(Failed) is InActive."
                                                                End If
                                                            Else
                                                                If Sourcee = "api" Then
                                                                    If ApiFaillResp = True Then ' RES CONTACT NO 
                                                                        RspofApi = MainForm.SendSmsViaUrl(WebReq, "f", Thrd1)
                                                                    Else
                                                                        RspofApi = "Could Not sent due to Api(Failed) is InActive."
                                                                    End If
                                                                Else
                                                                    If Sourcee = "gprsweb" Then
                                                                        If GprsWebFaillResp = True Then ' RES CONTACT NO 
                                                                            RspofApi = MainForm.SendSmsViaUrl(WebReq, "f", Thrd1)
                                                                        Else
                                                                            RspofApi = "Could Not sent due to GprsWeb(Failed) is InActive."
                                                                        End If
                                                                    Else
                                                                        If Sourcee = "gprsapp" Then
                                                                            If GprsAppFaillResp = True Then ' RES CONTACT NO 
                                                                                RspofApi = MainForm.SendSmsViaUrl(WebReq, "f", Thrd1)
                                                                            Else
                                                                                RspofApi = "Could Not sent due to GprsApp(Failed) is InActive."
                                                                            End If
                                                                        Else
                                                                            If Sourcee = "json" Then
                                                                                If JsonFaillResp = True Then ' RES CONTACT NO 
                                                                                    RspofApi = MainForm.SendSmsViaUrl(WebReq, "f", Thrd1)
                                                                                Else
                                                                                    RspofApi = "Could Not sent due to JsonWeb(Failed) is InActive."
                                                                                End If
                                                                            Else
                                                                                If Sourcee = "gtalk" Then
                                                                                    ' MessengerFaillResp gates every chat source on the
                                                                                    ' failure route.
                                                                                    If MessengerFaillResp = True Then
                                                                                        If GtalkLogin = True Then
                                                                                            ' FaillRspns is sent as plain text. Only the URL
                                                                                            ' copy was escaped.
                                                                                            MainForm.SendViaGtalk(EmailAddrs, FaillRspns)
                                                                                            RspofApi = "Send to Id-->" & EmailAddrs & ""
                                                                                        Else
                                                                                            RspofApi = "Could not send because you are not login to Xmpp."
                                                                                        End If
                                                                                    Else
                                                                                        RspofApi = "Could Not sent due to Xmpp(Failed) is InActive."
                                                                                    End If
                                                                                Else
                                                                                    If Sourcee = "yahoo" Then
                                                                                        If MessengerFaillResp = True Then
                                                                                            ' YahooIn must be True for the hand-off. Otherwise
                                                                                            ' the row is closed with the "not login" text.
                                                                                            If YahooIn = True Then
                                                                                                WId = ""
                                                                                                WMessage = ""
                                                                                                ' The id is cut at the first "@". An address without
                                                                                                ' "@" throws, and the row stays unread.
                                                                                                EmailAddrs = EmailAddrs.Substring(0, EmailAddrs.IndexOf("@"))
                                                                                                WId = EmailAddrs
                                                                                                WMessage = FaillRspns
                                                                                                ' Sent is raised only after WId and WMessage hold
                                                                                                ' the new id and text.
                                                                                                Sent = True
                                                                                                RspofApi = "Send to YahooId-->" & EmailAddrs & ""
                                                                                            Else
                                                                                                RspofApi = "Could not send because you are not login to Yahoo."
                                                                                            End If
                                                                                        Else
                                                                                            RspofApi = "Could Not sent due to Yahoo(Failed) is InActive."
                                                                                        End If
                                                                                    Else
                                                                                        If Sourcee = "fb" Then
                                                                                            If MessengerFaillResp = True Then
                                                                                                ' FbIn gates the fb hand-off on the failure route.
                                                                                                If FbIn = True Then
                                                                                                    WIdFb = ""
                                                                                                    WMessageFb = ""
                                                                                                    ' The fb id is cut at "@" in the same way, with the
                                                                                                    ' same -1 case.
                                                                                                    EmailAddrs = EmailAddrs.Substring(0, EmailAddrs.IndexOf("@"))
                                                                                                    WIdFb = EmailAddrs
                                                                                                    WMessageFb = FaillRspns
                                                                                                    ' SentFb is raised last, after WIdFb and WMessageFb
                                                                                                    ' have been filled.
                                                                                                    SentFb = True
                                                                                                    RspofApi = "Send to YahooId-->" & EmailAddrs & ""
                                                                                                Else
                                                                                                    RspofApi = "Could not send because you are not login to Yahoo."
                                                                                                End If
                                                                                            Else
                                                                                                RspofApi = "Could Not sent due to Yahoo(Failed) is InActive."
                                                                                            End If
                                                                                        Else
                                                                                            If Sourcee = "rg" Then
                                                                                                If MessengerFaillResp = True Then
                                                                                                    ' The same two conditions apply as on the success
                                                                                                    ' route: the socket flag, and the exact
                                                                                                    ' "LOGIN_SUCCESS" text.
                                                                                                    If WebSocProvOut = True And WebSocProvOutStatus = "LOGIN_SUCCESS" Then

                                                                                                        ' The "to" field again takes only the part before
                                                                                                        ' "@". An address without "@" throws, and the row is
                                                                                                        ' retried on a later pass.
                                                                                                        EmailAddrs = EmailAddrs.Substring(0, EmailAddrs.IndexOf("@"))

                                                                                                        Dim DataList As New ArrayList
                                                                                                        ' This matches the success payload except that
                                                                                                        ' rcstatus is "fail". The receiver tells the two
                                                                                                        ' apart by that field.
                                                                                                        DataList.Add(New With {.mob = "", .rctype = "", .rcservice = SmtpPort, .rcmobile = RmobNo, .rcamt = RchAmt, .rcpin = "", .mytxid = myTxId, .optxid = opNote, .txid = AutoNo, .rcchnnl = Chnnl, .rcsimbal = Optimizeamt, .rcmsg = SmsTxt, .rcbal = Bal, .rcremark = RmobNo & "*" & RchAmt & "*" & SmtpPort, .rctime = "", .rcstatus = "fail"})

                                                                                                        Dim DataListFinal As New ArrayList
                                                                                                        ' The envelope is the same as on the success route,
                                                                                                        ' with type "NOTIFY_RESPONSE" and reqid carrying
                                                                                                        ' myTxId.
                                                                                                        DataListFinal.Add(New With {.[to] = EmailAddrs.ToString, .[from] = WebSocProvName.ToString, .errormsg = "", .status = "", .message = DataList, .reqid = myTxId, .type = "NOTIFY_RESPONSE"})
                                                                                                        ' The serialised array is sent over
                                                                                                        ' WebSocProvUrlOut. If Send throws, the pass ends in
                                                                                                        ' the per-pass catch before RspofApi is set.
                                                                                                        WebSocProvUrlOut.Send(JsonConvert.SerializeObject(DataListFinal))
                                                                                                        ' The stored response names NotifyUser rather than
                                                                                                        ' the "to" address.
                                                                                                        RspofApi = "Send to RgId-->" & NotifyUser
                                                                                                        If ProvNotifyLog = True Then
                                                                                                            Try
                                                                                                                ' The log folder is derived from the startup path in
                                                                                                                ' the same way as on the success route.
                                                                                                                Dim AppPath = Replace(System.Windows.Forms.Application.StartupPath, "\bin\debug", "", 1, -1, CompareMethod.Text)
                                                                                                                Dim sw As New StreamWriter(AppPath & "\Log\Prov_Notify_Send.txt", True)
                                                                                                                sw.WriteLine(JsonConvert.SerializeObject(DataListFinal))
                                                                                                                sw.WriteLine(Date.Now & " ===============================================================================================================================================" & vbNewLine)
                                                                                                                sw.Close()
                                                                                                            Catch ex As Exception
                                                                                                                ErrorLogTab = ErrorLogTab.Insert(0, "Error in Prov_Notify_Send Log Print: " & ex.Message & ex.StackTrace & Now() & vbNewLine)
                                                                                                            End Try
                                                                                                        End If
                                                                                                    Else
                                                                                                        ' This text records that the websocket is not
                                                                                                        ' connected, or that its status is not
                                                                                                        ' "LOGIN_SUCCESS".
                                                                                                        RspofApi = "Could not send because you are not Connected to ZalnoLio Provider."
                                                                                                    End If
                                                                                                Else
                                                                                                    ' This text is stored when MessengerFaillResp is
                                                                                                    ' off.
                                                                                                    RspofApi = "Could Not sent due to ZalnoLio(Failed) is InActive."
                                                                                                End If
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If

                                                            ' The update stores RspofApi for every source on
                                                            ' this route, without the 255-character cut.
                                                            Try
                                                                Using ConnFailed As New MySqlConnection(ConStr)
                                                                    Using cmdFailed As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", ConnFailed)
                                                                        cmdFailed.Parameters.AddWithValue("@Response", RspofApi)
                                                                        cmdFailed.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                        ConnFailed.Open()
                                                                        cmdFailed.ExecuteNonQuery()
                                                                    End Using
                                                                End Using
                                                                ' rg rows again skip the pause, both after a normal
                                                                ' update and after the fallback update.
                                                                If Sourcee <> "rg" Then
                                                                    Threading.Thread.Sleep(1000)
                                                                End If
                                                            Catch ex As Exception
                                                                ' The fallback stores "Error.." with two dots, which
                                                                ' matches the other failure-route fallback.
                                                                Using CoNnEcT As New MySqlConnection(ConStr)
                                                                    Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = 'Error..' " & _
                                                                                     "where AutoNo = @AutoNo", CoNnEcT)
                                                                        cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                        CoNnEcT.Open()
                                                                        cOmmAnD.ExecuteNonQuery()
                                                                    End Using
                                                                End Using
                                                                If Sourcee <> "rg" Then
                                                                    Threading.Thread.Sleep(1000)
                                                                End If
                                                                ' This line is logged only after the fallback update
                                                                ' succeeds.
                                                                NotifyLog = NotifyLog.Insert(0, "Exception SMS not updated Failed: " & ex.Message & vbNewLine)
                                                            End Try
                                                        Else
                                                            Using CoNnEcT As New MySqlConnection(ConStr)
                                                                Using cOmmAnD As New MySqlCommand("Update Notify set ReadMsg = True, Response = @Response where AutoNo = @AutoNo", CoNnEcT)
                                                                    ' The fixed text is stored for a user without a
                                                                    ' contact entry, and no pause follows.
                                                                    cOmmAnD.Parameters.AddWithValue("@Response", "Could not send because contact details are not found.")
                                                                    cOmmAnD.Parameters.AddWithValue("@AutoNo", AutoNo)
                                                                    CoNnEcT.Open()
                                                                    cOmmAnD.ExecuteNonQuery()
                                                                End Using
                                                            End Using
                                                        End If
                                                End Select
                                            End If
                                        End If
                                    End If

                                Else
                                    ' When this partition has no unread row, the worker waits 2.5
                                    ' seconds before polling again. Each idle pass writes one log
                                    ' line.
                                    NotifyLog = NotifyLog.Insert(0, "No New data found so going for sleep for 2500 Miliseconds. " & vbNewLine)
                                    ' Sleep blocks this worker for the whole 2.5 seconds, so a
                                    ' cleared flag is noticed only when the sleep ends.
                                    Threading.Thread.Sleep(2500)
                                End If
                            End Using 'objDr
                        End Using 'cmdGetData
                    End Using 'ConnAutono

                Catch ex As Exception
                    ' Any error inside a pass is logged, and the worker waits 2.5 seconds and
                    ' carries on. The row was not marked read, so it is picked again on a later
                    ' pass.
                    Threading.Thread.Sleep(2500)
                    ' The log names the worker by Thrd, so errors from different partitions can be
                    ' told apart in NotifyLog.
                    NotifyLog = NotifyLog.Insert(0, " Exception At Thread : " & Thrd & vbNewLine)
                    NotifyLog = NotifyLog.Insert(0, " Exception while : " & ex.Message & vbNewLine)
                    ' ErrorLogTab receives the time, the message and the stack trace of the failed
                    ' pass.
                    ErrorLogTab = ErrorLogTab.Insert(0, DateTime.Now & " Exception while Notification:" & ex.Message & ex.StackTrace & vbNewLine)
                    ' The separator is inserted after the entry, so it appears above that entry in
                    ' ErrorLogTab.
                    ErrorLogTab = ErrorLogTab.Insert(0, "=========================================================================================================")

                End Try
                ' Continue While goes back to the notifyThread_flag(Thrd) test, which decides
                ' whether another pass runs.
                Continue While
            End While
        Catch ex As Exception
            ' Only errors outside the per-pass Try reach this catch, for example evaluating
            ' notifyThread_flag(Thrd). Reaching it ends this worker's loop for good.
            NotifyLog = NotifyLog.Insert(0, "Exception Main: " & ex.Message & vbNewLine)
            ' ErrorLogTab keeps the stack trace of the error that stopped this worker.
            ErrorLogTab = ErrorLogTab.Insert(0, " Exception Main Notification :" & ex.Message & ex.StackTrace & vbNewLine)
        End Try
    End Sub
End Class
