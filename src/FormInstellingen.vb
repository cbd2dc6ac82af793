' A settings dialog that picks the simulation count as a power of ten on a track bar, starting
' from the saved NumSims setting, writing every change back to that setting and the label, and
' setting an OK result whenever it closes.
Imports System.ComponentModel

Public Class FormInstellingen

    Private _numSims As Integer

    Public Property NumberOfSimulations() As Integer
        Get
            Return _numSims
        End Get
        Set(ByVal value As Integer)
            _numSims = value
        End Set
    End Property

    Public Sub New()

        InitializeComponent()

        NumberOfSimulations = My.Settings.NumSims
    End Sub

  
    Private Sub TabSimulaties_Click(sender As Object, e As EventArgs) Handles TabSimulaties.Click

    End Sub

    Private Sub FormInstellingen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub

    Private Sub TrackBarNumSims_Scroll(sender As Object, e As EventArgs) Handles TrackBarNumSims.Scroll
        ' The track bar value is the exponent, so position 3 gives 10^3 = 1000 simulations.
        NumberOfSimulations = CInt(Math.Pow(10, TrackBarNumSims.Value))
        RefreshTrackBar()
    End Sub

    Private Sub FormInstellingen_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
      ' Whatever way the form is closed, the caller sees OK.
      Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub LoadForm()
        ' This reverses the scroll mapping: 1000 gives position 3, and CInt rounds a non-power
        ' such as 500 (log 2.699) to 3.
        TrackBarNumSims.Value = CInt(Math.Log10(NumberOfSimulations))
        RefreshTrackBar()
    End Sub

    Private Sub RefreshTrackBar()
        LabelAantalSims.Text = NumberOfSimulations.ToString()
        ' The setting changes on each refresh, including the first one on load, not only when the
        ' dialog closes.
        My.Settings.NumSims = NumberOfSimulations
    End Sub
End Class
