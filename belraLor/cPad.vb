' Holds one pad's state and raises a change event only when a property actually changes, so
' listeners such as the handler added by cInterface.addPad react only to real transitions. The
' public fields stringNumber, number and isClosedCircuit say where the pad's bit sits in an input
' report and how to read it. The properties lightOrder, flash and occupiedEmptyWarning carry the
' results that cInterface writes back.
Option Explicit On
Option Strict On

Public Class cPad

    Event emptyOccupiedChanged(ByVal sender As Object, ByVal e As EventArgs)
    Event occupiedEmptyWarningChanged(ByVal sender As Object, ByVal e As EventArgs)
    Event lightOrderChanged(ByVal sender As Object, ByVal e As EventArgs)
    Event flashChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Enum eEmptyOccupied
        empty
        occupied
    End Enum
    Public Enum eStringNumber
        ''' <summary>
        ''' Starts at 1, and cInterface adds 1 again to index the report, so string one reads byte
        ''' 2.
        ''' </summary>
        one = 1
        two
        three
        four
    End Enum
    Public Enum eStringDirection
        rightToLeft
        leftToRight
    End Enum
    Public Enum ePadFlags
        ''' <summary>
        ''' Each value is a single bit, so it can be And-ed with a report byte to test one pad; the
        ''' five flags use the low five bits.
        ''' </summary>
        one = 1
        two = 2
        three = 4
        four = 8
        five = 16
    End Enum
    ''' <summary>
    ''' The only storage behind both isEmpty and isOccupied; the two properties are opposite views
    ''' of it.
    ''' </summary>
    Private _emptyOccupied As eEmptyOccupied
    Private _occupiedEmptyWarning As Boolean
    Private _lightOrder As Integer
    Private _flash As Boolean
    Public stringNumber As eStringNumber
    Public number As ePadFlags
    Public isClosedCircuit As Boolean
    Public text As String

    Public Property isEmpty As Boolean
        Get
            Return _emptyOccupied = eEmptyOccupied.empty
        End Get
        Set(value As Boolean)
            ' Setting True when already empty, or False when already occupied, changes nothing and
            ' raises no event.
            If value = True Then
                If _emptyOccupied = eEmptyOccupied.occupied Then
                    _emptyOccupied = eEmptyOccupied.empty
                    onOccupiedChanged(EventArgs.Empty)
                End If
            Else
                If _emptyOccupied = eEmptyOccupied.empty Then
                    _emptyOccupied = eEmptyOccupied.occupied
                    onOccupiedChanged(EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    Public Property isOccupied As Boolean
        Get
            Return _emptyOccupied = eEmptyOccupied.occupied
        End Get
        Set(value As Boolean)
            ' Mirrors isEmpty's setter with the sense reversed, so isOccupied = True matches
            ' isEmpty = False, each raising emptyOccupiedChanged only on a transition.
            If value = True Then
                If Not _emptyOccupied = eEmptyOccupied.occupied Then
                    _emptyOccupied = eEmptyOccupied.occupied
                    onOccupiedChanged(EventArgs.Empty)
                End If
            Else
                If Not _emptyOccupied = eEmptyOccupied.empty Then
                    _emptyOccupied = eEmptyOccupied.empty
                    onOccupiedChanged(EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    Public Property lightOrder As Integer
        Get
            Return _lightOrder
        End Get
        Set(value As Integer)
            ' Skipping equal values means renumbering the standing list raises lightOrderChanged
            ' only for pads whose position moved.
            If _lightOrder = value Then Exit Property
            _lightOrder = value
            onLightOrderChanged(EventArgs.Empty)
        End Set
    End Property

    Public Property flash As Boolean
        Get
            Return _flash
        End Get
        Set(value As Boolean)
            If _flash = value Then Exit Property
            _flash = value
            onFlashChanged(EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' cInterface sets this to the opposite of the standing result whenever the pad is empty.
    ''' </summary>
    Public Property occupiedEmptyWarning As Boolean
        Get
            Return _occupiedEmptyWarning
        End Get
        Set(ByVal value As Boolean)
            If _occupiedEmptyWarning = value Then Exit Property
            _occupiedEmptyWarning = value
            onOccupiedEmptyWarningChanged(EventArgs.Empty)
        End Set
    End Property

    Private Sub onOccupiedEmptyWarningChanged(ByVal e As EventArgs)
        RaiseEvent occupiedEmptyWarningChanged(Me, e)
    End Sub

    Protected Sub onOccupiedChanged(ByVal e As EventArgs)
        RaiseEvent emptyOccupiedChanged(Me, e)
    End Sub

    Protected Sub onLightOrderChanged(ByVal e As EventArgs)
        RaiseEvent lightOrderChanged(Me, e)
    End Sub

    Protected Sub onFlashChanged(ByVal e As EventArgs)
        RaiseEvent flashChanged(Me, e)
    End Sub

End Class
