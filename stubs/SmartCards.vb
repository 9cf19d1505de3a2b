' Stand-ins for the smart-card readers of the Thai national ID card (GemCard and com.idcard). No reader and no
' card are present here: listing readers finds none, and reading a card raises the error a real reader raises
' when no card is in it, so the forms fall back to entering the person's data by hand.
Namespace GemCard

    Public Delegate Sub CardInsertedEventHandler()
    Public Delegate Sub CardRemovedEventHandler()

    Public Enum SHARE
        Exclusive = 1
        [Shared] = 2
        Direct = 3
    End Enum

    Public Enum PROTOCOL
        Undefined = 0
        T0 = 1
        T1 = 2
        T0orT1 = 3
    End Enum

    Public Enum DISCONNECT
        Leave = 0
        Reset = 1
        Unpower = 2
        Eject = 3
    End Enum

    ''' <summary>The PC/SC card reader interface: no readers are attached.</summary>
    Public Class CardNative
        Public Event OnCardInserted As CardInsertedEventHandler
        Public Event OnCardRemoved As CardRemovedEventHandler

        Public Function ListReaders() As String()
            Return New String() {}
        End Function

        Public Sub StartCardEvents(ByVal reader As String)
        End Sub

        Public Sub StopCardEvents()
        End Sub

        Public Sub Connect(ByVal reader As String, ByVal share As SHARE, ByVal protocol As PROTOCOL)
            Throw New Exception("No smart card reader is attached.")
        End Sub

        Public Sub Disconnect(ByVal disposition As DISCONNECT)
        End Sub
    End Class

End Namespace

Namespace com.idcard.data

    Public Class CitizenName
        Public Property Title As String = ""
        Public Property FirstName As String = ""
        Public Property LastName As String = ""
    End Class

    Public Class CitizenDate
        Private ReadOnly mDate As Date

        Public Sub New(ByVal value As Date)
            mDate = value
        End Sub

        Public Function getThaiDate() As Date
            Return mDate
        End Function
    End Class

    Public Class CitizenSex
        Private ReadOnly mText As String

        Public Sub New(ByVal text As String)
            mText = text
        End Sub

        Public Function getSexString() As String
            Return mText
        End Function
    End Class

    ''' <summary>The text fields read from a card.</summary>
    Public Class ThaiCitizenData
        Public Property CitizenIdNumber As String = ""
        Public Property CitizenNameThai As New CitizenName
        Public Property DateOfBirth As CitizenDate
        Public Property Sex As CitizenSex
    End Class

End Namespace

Namespace com.idcard.card

    ''' <summary>A card reader handle.</summary>
    Public Class CardDataReader
    End Class

    Public Class ThaiCardFactory
        ''' <summary>Opens the first card reader that holds a card: there is none.</summary>
        Public Shared Function getCardDataReader() As CardDataReader
            Throw New Exception("No smart card reader or ID card is present.")
        End Function
    End Class

    Public Class SmartCard
        Public Shared Function getThaiIDCardInfo(ByVal reader As CardDataReader) As com.idcard.data.ThaiCitizenData
            Throw New Exception("No ID card is present.")
        End Function

        Public Shared Function getThaiIDCardPictureOnly(ByVal reader As CardDataReader) As Byte()
            Throw New Exception("No ID card is present.")
        End Function
    End Class

End Namespace
