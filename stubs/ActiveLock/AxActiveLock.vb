' Stand-in for the ActiveLock licence control, an ActiveX control that this machine cannot host.
' The demo's trial stays in force: Counter counts the program's starts, UsedDays the days since the
' first start, and LastRunDate is the previous start, all kept in a file in the user's
' application-data folder. It accepts no liberation key and never reports a registered copy.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Namespace Axactivelock1884

    Public Class __ActiveLock_RegistrationEvent
        Public ReadOnly wasSuccessful As Boolean

        Public Sub New(ByVal wasSuccessful As Boolean)
            Me.wasSuccessful = wasSuccessful
        End Sub
    End Class

    Public Class AxActiveLock
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Store As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Axactivelock1884", "trial")
        Private lastRun As Date
        Private starts, days As Integer

        Public Event Registration(ByVal sender As Object, ByVal e As __ActiveLock_RegistrationEvent)

        Public Property OcxState As AxHost.State

        Public ReadOnly Property LastRunDate As Date
            Get
                Return lastRun
            End Get
        End Property

        Public ReadOnly Property Counter As Integer
            Get
                Return starts
            End Get
        End Property

        Public ReadOnly Property UsedDays As Integer
            Get
                Return days
            End Get
        End Property

        ''' <summary>
        ''' No key is ever accepted, so this copy is never registered.
        ''' </summary>
        Public ReadOnly Property RegisteredUser As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Every key is refused: Registration is raised with wasSuccessful False.
        ''' </summary>
        Public WriteOnly Property LiberationKey As String
            Set(ByVal value As String)
                RaiseEvent Registration(Me, New __ActiveLock_RegistrationEvent(False))
            End Set
        End Property

        ''' <summary>
        ''' Nothing is ever registered, so nothing is left to remove.
        ''' </summary>
        Public Sub UnRegister()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Counts this start. The latest start seen is kept, so a clock set back shows as set back
        ''' until it passes that start again.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim first As Date = Now
            If File.Exists(Store) Then
                Dim saved As String() = File.ReadAllLines(Store)
                first = New Date(CLng(saved(0)))
                lastRun = New Date(CLng(saved(1)))
                starts = CInt(saved(2))
            End If
            starts += 1
            days = (Now.Date - first.Date).Days
            Directory.CreateDirectory(Path.GetDirectoryName(Store))
            File.WriteAllLines(Store, {CStr(first.Ticks), CStr(If(lastRun > Now, lastRun, Now).Ticks), CStr(starts)})
        End Sub
    End Class

End Namespace
