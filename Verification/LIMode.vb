''' <summary>
''' The serial/lot number mode of the program, made from the settings LidSerial, LidLot and
''' LidAuto. Serial and lot off means line items are disabled.
''' </summary>
Public Class LIMode

    Private m_serial As Boolean
    Private m_lot As Boolean
    Private m_auto As Boolean

    Public Sub New(ByVal serial As Boolean, ByVal lot As Boolean, ByVal autoPrompt As Boolean)
        m_serial = serial
        m_lot = lot
        m_auto = autoPrompt
    End Sub

    Public ReadOnly Property IsSerial() As Boolean
        Get
            Return m_serial
        End Get
    End Property

    Public ReadOnly Property IsLot() As Boolean
        Get
            Return m_lot
        End Get
    End Property

    ''' <summary>Scanning a line item on the detail tab opens the line items tab.</summary>
    Public ReadOnly Property IsAutoPrompt() As Boolean
        Get
            Return m_auto
        End Get
    End Property

    Public ReadOnly Property IsDisabled() As Boolean
        Get
            Return Not m_serial AndAlso Not m_lot
        End Get
    End Property

    Public ReadOnly Property TabLabel() As String
        Get
            If m_serial AndAlso m_lot Then Return " Serial & Lot Numbers"
            If m_lot Then Return " Lot Numbers"
            Return " Serial Numbers"
        End Get
    End Property

    ''' <summary>
    ''' The mode as the handheld reads it in the HD record: the sum of 1 for serial, 2 for lot and
    ''' 4 for auto prompt, so serial with auto prompt gives "5".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return CStr(If(m_serial, 1, 0) + If(m_lot, 2, 0) + If(m_auto, 4, 0))
    End Function

End Class
