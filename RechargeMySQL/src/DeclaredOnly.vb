' The plainest classes of the names that only a MainModule declaration uses (Public ObjX As frmX): their screens
' are not in the first commit and nothing opens them.
Public Class frmInbox
    Inherits System.Windows.Forms.Form
End Class

''' <summary>
''' Like the other form classes here, it adds no controls, handlers or fields to Form. An instance
''' that is shown is therefore a blank window with Form's default size and an empty title.
''' </summary>
Public Class frmSMSSetting
    Inherits System.Windows.Forms.Form
End Class

Public Class frmNotify
    Inherits System.Windows.Forms.Form
End Class

Public Class frmDeleteFromSIM
    Inherits System.Windows.Forms.Form
End Class

Public Class frmNotification
    Inherits System.Windows.Forms.Form
End Class

Public Class frmResponseMsgSetting
    Inherits System.Windows.Forms.Form
End Class

Public Class frmCommonSettings
    Inherits System.Windows.Forms.Form
End Class

Public Class FrmCheckHttp
    Inherits System.Windows.Forms.Form
End Class

Public Class frmManually
    Inherits System.Windows.Forms.Form
End Class

Public Class frmRechargeIncomingFormat
    Inherits System.Windows.Forms.Form
End Class

Public Class frmSendUssdSms
    Inherits System.Windows.Forms.Form
End Class

Public Class frmGtalkSetting
    Inherits System.Windows.Forms.Form
End Class

Public Class frmStkUssd
    Inherits System.Windows.Forms.Form
End Class

Public Class frmCouponEntry
    Inherits System.Windows.Forms.Form
End Class

Public Class frmCouponSetting
    Inherits System.Windows.Forms.Form
End Class

Public Class frmCircleSeries
    Inherits System.Windows.Forms.Form
End Class

Public Class frmHttpListenerSetting
    Inherits System.Windows.Forms.Form
End Class

''' <summary>
''' A form with no body, so any setup a caller wants, such as its text or its controls, has to be
''' done on the instance from outside.
''' </summary>
Public Class frmHttpTest
    Inherits System.Windows.Forms.Form
End Class

Public Class frmSuccess_Key
    Inherits System.Windows.Forms.Form
End Class

Public Class frmEarnings
    Inherits System.Windows.Forms.Form
End Class

Public Class frmDMTF
    Inherits System.Windows.Forms.Form
End Class

Public Class frmtestRegex
    Inherits System.Windows.Forms.Form
End Class

Public Class frmflip_recharge_rule
    Inherits System.Windows.Forms.Form
End Class

Public Class frmFlip_Recharge_Rule_Cross_Check
    Inherits System.Windows.Forms.Form
End Class

''' <summary>
''' Not a form and declares no members, so an instance has only what Object provides and holds no
''' state of its own.
''' </summary>
Public Class RechargeClass
End Class

''' <summary>
''' Like RechargeClass, this is an empty class, so creating one does nothing beyond allocating the
''' object.
''' </summary>
Public Class MessageDecoder1
End Class
