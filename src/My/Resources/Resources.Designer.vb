Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("NetworkMonitor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property InvalidNetwork() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InvalidNetwork", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property InvalidWireless() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InvalidWireless", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Level_0() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Level_0", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Level_1() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Level_1", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Level_2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Level_2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Level_3() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Level_3", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Level_4() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Level_4", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Wireless_0() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Wireless_0", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Wireless_1() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Wireless_1", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Wireless_2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Wireless_2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Wireless_3() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Wireless_3", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Wireless_4() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Wireless_4", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Accumulated.
        '''</summary>
        Friend ReadOnly Property _Accumulated() As String
            Get
                Return ResourceManager.GetString("_Accumulated", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Byte.
        '''</summary>
        Friend ReadOnly Property _Byte() As String
            Get
                Return ResourceManager.GetString("_Byte", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Current.
        '''</summary>
        Friend ReadOnly Property _Current() As String
            Get
                Return ResourceManager.GetString("_Current", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Current bandwidth.
        '''</summary>
        Friend ReadOnly Property _CurrentBandWidth() As String
            Get
                Return ResourceManager.GetString("_CurrentBandWidth", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Interface.
        '''</summary>
        Friend ReadOnly Property _Interface() As String
            Get
                Return ResourceManager.GetString("_Interface", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Maximum.
        '''</summary>
        Friend ReadOnly Property _Maximum() As String
            Get
                Return ResourceManager.GetString("_Maximum", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Mean rate.
        '''</summary>
        Friend ReadOnly Property _MeanRate() As String
            Get
                Return ResourceManager.GetString("_MeanRate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Received.
        '''</summary>
        Friend ReadOnly Property _Received() As String
            Get
                Return ResourceManager.GetString("_Received", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Sent.
        '''</summary>
        Friend ReadOnly Property _Sent() As String
            Get
                Return ResourceManager.GetString("_Sent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bandwidth.
        '''</summary>
        Friend ReadOnly Property BandWidth() As String
            Get
                Return ResourceManager.GetString("BandWidth", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Copy all.
        '''</summary>
        Friend ReadOnly Property DetailsCopyAllNodes() As String
            Get
                Return ResourceManager.GetString("DetailsCopyAllNodes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Copy selected.
        '''</summary>
        Friend ReadOnly Property DetailsCopySelectNode() As String
            Get
                Return ResourceManager.GetString("DetailsCopySelectNode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to DNS.
        '''</summary>
        Friend ReadOnly Property Dns() As String
            Get
                Return ResourceManager.GetString("Dns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Gateway.
        '''</summary>
        Friend ReadOnly Property Gateway() As String
            Get
                Return ResourceManager.GetString("Gateway", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to IPv4.
        '''</summary>
        Friend ReadOnly Property IPv4() As String
            Get
                Return ResourceManager.GetString("IPv4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Lease obtained.
        '''</summary>
        Friend ReadOnly Property LeaseObtained() As String
            Get
                Return ResourceManager.GetString("LeaseObtained", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to MAC.
        '''</summary>
        Friend ReadOnly Property Mac() As String
            Get
                Return ResourceManager.GetString("Mac", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Mask.
        '''</summary>
        Friend ReadOnly Property Mask() As String
            Get
                Return ResourceManager.GetString("Mask", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Network interface.
        '''</summary>
        Friend ReadOnly Property NetworkInterface() As String
            Get
                Return ResourceManager.GetString("NetworkInterface", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Network Interface Details.
        '''</summary>
        Friend ReadOnly Property NetworkInterfaceDetails() As String
            Get
                Return ResourceManager.GetString("NetworkInterfaceDetails", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Network type.
        '''</summary>
        Friend ReadOnly Property NetworkType() As String
            Get
                Return ResourceManager.GetString("NetworkType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Internet connection.
        '''</summary>
        Friend ReadOnly Property No_Internet_connection() As String
            Get
                Return ResourceManager.GetString("No_Internet_connection", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No network interface was found for the current profile..
        '''</summary>
        Friend ReadOnly Property NoNetworkInterfaceForCurrentProfileTip() As String
            Get
                Return ResourceManager.GetString("NoNetworkInterfaceForCurrentProfileTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Status.
        '''</summary>
        Friend ReadOnly Property Status() As String
            Get
                Return ResourceManager.GetString("Status", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
