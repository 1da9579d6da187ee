Option Strict On
Option Explicit On

Imports System.Configuration
Imports System.ComponentModel
Imports System.Collections.Specialized

Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TabsGetTxn() As Integer
            Get
                Return CType(Me("TabsGetTxn"),Integer)
            End Get
            Set
                Me("TabsGetTxn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ListCols() As Global.Verification.ColumnInfoList
            Get
                Return CType(Me("ListCols"),Global.Verification.ColumnInfoList)
            End Get
            Set
                Me("ListCols") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DetailCols() As Global.Verification.ColumnInfoList
            Get
                Return CType(Me("DetailCols"),Global.Verification.ColumnInfoList)
            End Get
            Set
                Me("DetailCols") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LidSerial() As Boolean
            Get
                Return CType(Me("LidSerial"),Boolean)
            End Get
            Set
                Me("LidSerial") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LidLot() As Boolean
            Get
                Return CType(Me("LidLot"),Boolean)
            End Get
            Set
                Me("LidLot") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LidAuto() As Boolean
            Get
                Return CType(Me("LidAuto"),Boolean)
            End Get
            Set
                Me("LidAuto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property UpdateOn() As Boolean
            Get
                Return CType(Me("UpdateOn"),Boolean)
            End Get
            Set
                Me("UpdateOn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutoUpdate() As Boolean
            Get
                Return CType(Me("AutoUpdate"),Boolean)
            End Get
            Set
                Me("AutoUpdate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GreyRpt() As Boolean
            Get
                Return CType(Me("GreyRpt"),Boolean)
            End Get
            Set
                Me("GreyRpt") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrintNS() As Boolean
            Get
                Return CType(Me("PrintNS"),Boolean)
            End Get
            Set
                Me("PrintNS") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property AutoPack() As Boolean
            Get
                Return CType(Me("AutoPack"),Boolean)
            End Get
            Set
                Me("AutoPack") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BackUpPack() As Boolean
            Get
                Return CType(Me("BackUpPack"),Boolean)
            End Get
            Set
                Me("BackUpPack") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ShipDateSrc() As Integer
            Get
                Return CType(Me("ShipDateSrc"),Integer)
            End Get
            Set
                Me("ShipDateSrc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SLOnToDo() As Boolean
            Get
                Return CType(Me("SLOnToDo"),Boolean)
            End Get
            Set
                Me("SLOnToDo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PickListLoc() As Boolean
            Get
                Return CType(Me("PickListLoc"),Boolean)
            End Get
            Set
                Me("PickListLoc") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ToDoOnError() As Boolean
            Get
                Return CType(Me("ToDoOnError"),Boolean)
            End Get
            Set
                Me("ToDoOnError") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property UpdateType() As Integer
            Get
                Return CType(Me("UpdateType"),Integer)
            End Get
            Set
                Me("UpdateType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Serial:")>  _
        Public Property SerialPrefix() As String
            Get
                Return CType(Me("SerialPrefix"),String)
            End Get
            Set
                Me("SerialPrefix") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Lot:")>  _
        Public Property LotPrefix() As String
            Get
                Return CType(Me("LotPrefix"),String)
            End Get
            Set
                Me("LotPrefix") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("None:")>  _
        Public Property NonePrefix() As String
            Get
                Return CType(Me("NonePrefix"),String)
            End Get
            Set
                Me("NonePrefix") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TxnAccount() As String
            Get
                Return CType(Me("TxnAccount"),String)
            End Get
            Set
                Me("TxnAccount") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ScSerial() As Boolean
            Get
                Return CType(Me("ScSerial"),Boolean)
            End Get
            Set
                Me("ScSerial") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ManualEntry() As Boolean
            Get
                Return CType(Me("ManualEntry"),Boolean)
            End Get
            Set
                Me("ManualEntry") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")>  _
        Public Property Port() As String
            Get
                Return CType(Me("Port"),String)
            End Get
            Set
                Me("Port") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9600")>  _
        Public Property Baud() As Integer
            Get
                Return CType(Me("Baud"),Integer)
            End Get
            Set
                Me("Baud") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("8")>  _
        Public Property Databits() As Integer
            Get
                Return CType(Me("Databits"),Integer)
            End Get
            Set
                Me("Databits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("None")>  _
        Public Property Parity() As Global.System.IO.Ports.Parity
            Get
                Return CType(Me("Parity"),Global.System.IO.Ports.Parity)
            End Get
            Set
                Me("Parity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("One")>  _
        Public Property StopBits() As Global.System.IO.Ports.StopBits
            Get
                Return CType(Me("StopBits"),Global.System.IO.Ports.StopBits)
            End Get
            Set
                Me("StopBits") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Flow() As Boolean
            Get
                Return CType(Me("Flow"),Boolean)
            End Get
            Set
                Me("Flow") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CRLF() As Boolean
            Get
                Return CType(Me("CRLF"),Boolean)
            End Get
            Set
                Me("CRLF") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Ack() As Boolean
            Get
                Return CType(Me("Ack"),Boolean)
            End Get
            Set
                Me("Ack") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property INV() As Boolean
            Get
                Return CType(Me("INV"),Boolean)
            End Get
            Set
                Me("INV") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property NINV() As Boolean
            Get
                Return CType(Me("NINV"),Boolean)
            End Get
            Set
                Me("NINV") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SER() As Boolean
            Get
                Return CType(Me("SER"),Boolean)
            End Get
            Set
                Me("SER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property OTHER() As Boolean
            Get
                Return CType(Me("OTHER"),Boolean)
            End Get
            Set
                Me("OTHER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ASM() As Boolean
            Get
                Return CType(Me("ASM"),Boolean)
            End Get
            Set
                Me("ASM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FAS() As Boolean
            Get
                Return CType(Me("FAS"),Boolean)
            End Get
            Set
                Me("FAS") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property GROUP() As Boolean
            Get
                Return CType(Me("GROUP"),Boolean)
            End Get
            Set
                Me("GROUP") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ReloadItems() As Boolean
            Get
                Return CType(Me("ReloadItems"),Boolean)
            End Get
            Set
                Me("ReloadItems") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1970-01-01")>  _
        Public Property LastItem() As Date
            Get
                Return CType(Me("LastItem"),Date)
            End Get
            Set
                Me("LastItem") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ReloadUOM() As Boolean
            Get
                Return CType(Me("ReloadUOM"),Boolean)
            End Get
            Set
                Me("ReloadUOM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1970-01-01")>  _
        Public Property LastUOM() As Date
            Get
                Return CType(Me("LastUOM"),Date)
            End Get
            Set
                Me("LastUOM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Yellow")>  _
        Public Property NSBack() As Global.System.Drawing.Color
            Get
                Dim c As Object = CType(Me("NSBack"),Object)
                If (c Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Color)
                Else
                    Return CType(c,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("NSBack") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property NSFore() As Global.System.Drawing.Color
            Get
                Dim c As Object = CType(Me("NSFore"),Object)
                If (c Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Color)
                Else
                    Return CType(c,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("NSFore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")>  _
        Public Property CBack() As Global.System.Drawing.Color
            Get
                Dim c As Object = CType(Me("CBack"),Object)
                If (c Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Color)
                Else
                    Return CType(c,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("CBack") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property CFore() As Global.System.Drawing.Color
            Get
                Dim c As Object = CType(Me("CFore"),Object)
                If (c Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Color)
                Else
                    Return CType(c,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("CFore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")>  _
        Public Property OBack() As Global.System.Drawing.Color
            Get
                Dim c As Object = CType(Me("OBack"),Object)
                If (c Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Color)
                Else
                    Return CType(c,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("OBack") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property OFore() As Global.System.Drawing.Color
            Get
                Dim c As Object = CType(Me("OFore"),Object)
                If (c Is Nothing) Then
                    Return CType(Nothing,Global.System.Drawing.Color)
                Else
                    Return CType(c,Global.System.Drawing.Color)
                End If
            End Get
            Set
                Me("OFore") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property NSOn() As Boolean
            Get
                Return CType(Me("NSOn"),Boolean)
            End Get
            Set
                Me("NSOn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ColorSL() As Boolean
            Get
                Return CType(Me("ColorSL"),Boolean)
            End Get
            Set
                Me("ColorSL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property BeepOff() As Boolean
            Get
                Return CType(Me("BeepOff"),Boolean)
            End Get
            Set
                Me("BeepOff") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShipVia() As Boolean
            Get
                Return CType(Me("ShipVia"),Boolean)
            End Get
            Set
                Me("ShipVia") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TBPrint() As Boolean
            Get
                Return CType(Me("TBPrint"),Boolean)
            End Get
            Set
                Me("TBPrint") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TBPrintDir() As Boolean
            Get
                Return CType(Me("TBPrintDir"),Boolean)
            End Get
            Set
                Me("TBPrintDir") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SitesOn() As Boolean
            Get
                Return CType(Me("SitesOn"),Boolean)
            End Get
            Set
                Me("SitesOn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SiteUnk() As Boolean
            Get
                Return CType(Me("SiteUnk"),Boolean)
            End Get
            Set
                Me("SiteUnk") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SiteFilter() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SiteFilter"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("SiteFilter") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SavePeriod() As Integer
            Get
                Return CType(Me("SavePeriod"),Integer)
            End Get
            Set
                Me("SavePeriod") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property SaveFreq() As Integer
            Get
                Return CType(Me("SaveFreq"),Integer)
            End Get
            Set
                Me("SaveFreq") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("14")>  _
        Public Property SaveRep() As Integer
            Get
                Return CType(Me("SaveRep"),Integer)
            End Get
            Set
                Me("SaveRep") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TxnPer() As String
            Get
                Return CType(Me("TxnPer"),String)
            End Get
            Set
                Me("TxnPer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UseLastFetch() As Boolean
            Get
                Return CType(Me("UseLastFetch"),Boolean)
            End Get
            Set
                Me("UseLastFetch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Barcode() As String
            Get
                Return CType(Me("Barcode"),String)
            End Get
            Set
                Me("Barcode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Location() As String
            Get
                Return CType(Me("Location"),String)
            End Get
            Set
                Me("Location") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MultiScan() As Boolean
            Get
                Return CType(Me("MultiScan"),Boolean)
            End Get
            Set
                Me("MultiScan") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property QtyBarcode() As Boolean
            Get
                Return CType(Me("QtyBarcode"),Boolean)
            End Get
            Set
                Me("QtyBarcode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Qty=#")>  _
        Public Property QtyPrefix() As String
            Get
                Return CType(Me("QtyPrefix"),String)
            End Get
            Set
                Me("QtyPrefix") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("#")>  _
        Public Property QtySuffix() As String
            Get
                Return CType(Me("QtySuffix"),String)
            End Get
            Set
                Me("QtySuffix") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property LoginOn() As Boolean
            Get
                Return CType(Me("LoginOn"),Boolean)
            End Get
            Set
                Me("LoginOn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PasswordOn() As Boolean
            Get
                Return CType(Me("PasswordOn"),Boolean)
            End Get
            Set
                Me("PasswordOn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property UserDspCnt() As Integer
            Get
                Return CType(Me("UserDspCnt"),Integer)
            End Get
            Set
                Me("UserDspCnt") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LastUser() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("LastUser"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("LastUser") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter Company Name Here")>  _
        Public Property HDCompany() As String
            Get
                Return CType(Me("HDCompany"),String)
            End Get
            Set
                Me("HDCompany") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Address:")>  _
        Public Property HDAddrLab() As String
            Get
                Return CType(Me("HDAddrLab"),String)
            End Get
            Set
                Me("HDAddrLab") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter Address Here")>  _
        Public Property HDAddr1() As String
            Get
                Return CType(Me("HDAddr1"),String)
            End Get
            Set
                Me("HDAddr1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property HDAddr2() As String
            Get
                Return CType(Me("HDAddr2"),String)
            End Get
            Set
                Me("HDAddr2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property HDAddr3() As String
            Get
                Return CType(Me("HDAddr3"),String)
            End Get
            Set
                Me("HDAddr3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property HDAddr4() As String
            Get
                Return CType(Me("HDAddr4"),String)
            End Get
            Set
                Me("HDAddr4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Phone:")>  _
        Public Property HDLab1() As String
            Get
                Return CType(Me("HDLab1"),String)
            End Get
            Set
                Me("HDLab1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fax:")>  _
        Public Property HDLab2() As String
            Get
                Return CType(Me("HDLab2"),String)
            End Get
            Set
                Me("HDLab2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Email:")>  _
        Public Property HDLab3() As String
            Get
                Return CType(Me("HDLab3"),String)
            End Get
            Set
                Me("HDLab3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Webpage:")>  _
        Public Property HDLab4() As String
            Get
                Return CType(Me("HDLab4"),String)
            End Get
            Set
                Me("HDLab4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property HDLab5() As String
            Get
                Return CType(Me("HDLab5"),String)
            End Get
            Set
                Me("HDLab5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter Phone Here")>  _
        Public Property HDFld1() As String
            Get
                Return CType(Me("HDFld1"),String)
            End Get
            Set
                Me("HDFld1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter Fax Here")>  _
        Public Property HDFld2() As String
            Get
                Return CType(Me("HDFld2"),String)
            End Get
            Set
                Me("HDFld2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter Email Here")>  _
        Public Property HDFld3() As String
            Get
                Return CType(Me("HDFld3"),String)
            End Get
            Set
                Me("HDFld3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Enter Webpage Here")>  _
        Public Property HDFld4() As String
            Get
                Return CType(Me("HDFld4"),String)
            End Get
            Set
                Me("HDFld4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property HDFld5() As String
            Get
                Return CType(Me("HDFld5"),String)
            End Get
            Set
                Me("HDFld5") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Logo() As String
            Get
                Return CType(Me("Logo"),String)
            End Get
            Set
                Me("Logo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastPrintPath() As String
            Get
                Return CType(Me("LastPrintPath"),String)
            End Get
            Set
                Me("LastPrintPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastPrintType() As String
            Get
                Return CType(Me("LastPrintType"),String)
            End Get
            Set
                Me("LastPrintType") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LastPrintIsFile() As Boolean
            Get
                Return CType(Me("LastPrintIsFile"),Boolean)
            End Get
            Set
                Me("LastPrintIsFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowCheckOut() As Boolean
            Get
                Return CType(Me("ShowCheckOut"),Boolean)
            End Get
            Set
                Me("ShowCheckOut") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowClosed() As Boolean
            Get
                Return CType(Me("ShowClosed"),Boolean)
            End Get
            Set
                Me("ShowClosed") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowFilled() As Boolean
            Get
                Return CType(Me("ShowFilled"),Boolean)
            End Get
            Set
                Me("ShowFilled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowOpen() As Boolean
            Get
                Return CType(Me("ShowOpen"),Boolean)
            End Get
            Set
                Me("ShowOpen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowOver() As Boolean
            Get
                Return CType(Me("ShowOver"),Boolean)
            End Get
            Set
                Me("ShowOver") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowShort() As Boolean
            Get
                Return CType(Me("ShowShort"),Boolean)
            End Get
            Set
                Me("ShowShort") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property HideClearedErrors() As Boolean
            Get
                Return CType(Me("HideClearedErrors"),Boolean)
            End Get
            Set
                Me("HideClearedErrors") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property HideSLClearErrors() As Boolean
            Get
                Return CType(Me("HideSLClearErrors"),Boolean)
            End Get
            Set
                Me("HideSLClearErrors") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RepShowCurrent() As Boolean
            Get
                Return CType(Me("RepShowCurrent"),Boolean)
            End Get
            Set
                Me("RepShowCurrent") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RepSelectCurrent() As Boolean
            Get
                Return CType(Me("RepSelectCurrent"),Boolean)
            End Get
            Set
                Me("RepSelectCurrent") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastCompany() As String
            Get
                Return CType(Me("LastCompany"),String)
            End Get
            Set
                Me("LastCompany") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastSite() As String
            Get
                Return CType(Me("LastSite"),String)
            End Get
            Set
                Me("LastSite") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Other1() As String
            Get
                Return CType(Me("Other1"),String)
            End Get
            Set
                Me("Other1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Other2() As String
            Get
                Return CType(Me("Other2"),String)
            End Get
            Set
                Me("Other2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UpgradeSettings() As Boolean
            Get
                Return CType(Me("UpgradeSettings"),Boolean)
            End Get
            Set
                Me("UpgradeSettings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("00000000-0000-0000-0000-000000000000")>  _
        Public Property LastCompanyID() As Global.System.Guid
            Get
                Dim c As Object = CType(Me("LastCompanyID"),Object)
                If (c Is Nothing) Then
                    Return CType(Nothing,Global.System.Guid)
                Else
                    Return CType(c,Global.System.Guid)
                End If
            End Get
            Set
                Me("LastCompanyID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowFilterShipDate() As Boolean
            Get
                Return CType(Me("ShowFilterShipDate"),Boolean)
            End Get
            Set
                Me("ShowFilterShipDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property DefaultShipDate() As Integer
            Get
                Return CType(Me("DefaultShipDate"),Integer)
            End Get
            Set
                Me("DefaultShipDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowShipDate() As Boolean
            Get
                Return CType(Me("ShowShipDate"),Boolean)
            End Get
            Set
                Me("ShowShipDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property XXXTxnAccounts() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("XXXTxnAccounts"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("XXXTxnAccounts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property XXXTxnCurrency() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("XXXTxnCurrency"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("XXXTxnCurrency") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    Partial Friend NotInheritable Class MySettings

        Private m_Accounts As StringDictionary

        Public Sub New()
            If Me.UpgradeSettings Then
                Me.Upgrade()
                Me.UpgradeSettings = False
                Me.Save()
            End If
        End Sub

        Private Sub MySettings_SettingsLoaded(ByVal sender As Object, ByVal e As SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            Me.m_Accounts = New StringDictionary

            If Not Me.XXXTxnCurrency Is Nothing Then
                For i As Integer = 0 To Me.XXXTxnCurrency.Count - 1
                    Dim value As String
                    Try
                        value = Me.XXXTxnAccounts(i)
                    Catch ex As Exception
                        value = String.Empty
                    End Try
                    Me.m_Accounts.Add(Me.XXXTxnCurrency(i), value)
                Next i
            End If
        End Sub

        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.SettingsSaving

            If Me.XXXTxnCurrency Is Nothing Then
                Me.XXXTxnCurrency = New StringCollection
            Else
                Me.XXXTxnCurrency.Clear()
            End If

            If Me.XXXTxnAccounts Is Nothing Then
                Me.XXXTxnAccounts = New StringCollection
            Else
                Me.XXXTxnAccounts.Clear()
            End If

            For Each de As DictionaryEntry In Me.m_Accounts
                Me.XXXTxnCurrency.Add(CStr(de.Key))
                Me.XXXTxnAccounts.Add(CStr(de.Value))
            Next de
        End Sub

        Public ReadOnly Property TxnAccounts() As StringDictionary
            Get
                Return Me.m_Accounts
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Verification.My.MySettings
            Get
                Return Global.Verification.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
