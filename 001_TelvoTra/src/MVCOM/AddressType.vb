Imports System
Imports System.Runtime.InteropServices

Namespace MVCOM
''' <summary>
''' Describes a recipient type
''' </summary>
''' <!-- MVCOMEnumItem --><!-- 2-5d11d840-95ad-4913-99f0-bd166819b5f9 -->
<GuidAttribute("56FF7F3E-8B78-4434-BB75-291B53EE0B7D")> _
Public Enum AddressType
    ''' <summary>
    ''' Unknow recipient type
    ''' </summary>
    AddressUnknown = 0

    ''' <summary>
    ''' This is for recipient types that are Microsoft Exchange
    ''' </summary>
    AddressExchange = 1

    ''' <summary>
    ''' This is for recipient types that not needs to be parse
    ''' </summary>
    AddressSMTP = 2

End Enum 'enumAddressType
End Namespace
