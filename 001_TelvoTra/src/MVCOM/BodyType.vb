Imports System
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Describes a MailItem object body type
''' </summary>
''' <!-- MVCOMEnumItem --><!-- 2-5d11d840-95ad-4913-99f0-bd166819b5f9 -->
<GuidAttribute("BDD1E321-BCCE-4B74-AB1D-1D23FC8AD5AD")> _
Public Enum BodyType
    ''' <summary>
    ''' Body not loaded
    ''' </summary>
    BodyNotLoaded = -2

    ''' <summary>
    ''' Not initialized
    ''' </summary>
    BodyNone = -1

    ''' <summary>
    ''' Body is plain text
    ''' </summary>
    BodyPlainText = 0

    ''' <summary>
    ''' Body is richtext
    ''' </summary>
    BodyRTF = 1

    ''' <summary>
    ''' Body is html
    ''' </summary>
    BodyHTML = 2

    ''' <summary>
    ''' Body is unknown or unspecified
    ''' </summary>
    BodyAny = 255
End Enum
End Namespace
