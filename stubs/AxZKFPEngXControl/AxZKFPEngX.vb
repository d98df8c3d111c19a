' Stand-in for the fingerprint reader's ActiveX control (AxZKFPEngX). There is no COM and no
' fingerprint reader on this machine, so this is a plain control with the members the program
' calls: the engine starts as one that finds no sensor, so no finger is ever captured or
' enrolled and its events never fire; templates that are handed in are compared for real.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms

Namespace AxZKFPEngXControl

    Public Class IZKFPEngXEvents_OnCaptureEvent
    End Class

    Public Class IZKFPEngXEvents_OnImageReceivedEvent
    End Class

    Public Class IZKFPEngXEvents_OnEnrollEvent
        Public ReadOnly actionResult As Boolean

        Public Sub New(ByVal actionResult As Boolean)
            Me.actionResult = actionResult
        End Sub
    End Class

    Public Class AxZKFPEngX
        Inherits Control
        Implements ISupportInitialize

        Public Event OnCapture(ByVal sender As Object, ByVal e As IZKFPEngXEvents_OnCaptureEvent)
        Public Event OnImageReceived(ByVal sender As Object, ByVal e As IZKFPEngXEvents_OnImageReceivedEvent)
        Public Event OnFingerTouching As EventHandler
        Public Event OnEnroll(ByVal sender As Object, ByVal e As IZKFPEngXEvents_OnEnrollEvent)

        Public Property OcxState As AxHost.State
        Public Property SensorIndex As Integer
        Public Property EnrollCount As Integer

        ''' <summary>0 = started, 1 = no driver, 2 = no sensor connected. The driver is this
        ''' stand-in; no sensor is attached.</summary>
        Public Function InitEngine() As Integer
            Return 2
        End Function

        Public Sub EndEngine()
        End Sub

        Public ReadOnly Property FPEngineVersion As String
            Get
                Return GetType(AxZKFPEngX).Assembly.GetName().Version.ToString()
            End Get
        End Property

        ''' <summary>The serial number of the sensor found by InitEngine: none.</summary>
        Public ReadOnly Property SensorSN As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>Waits for the finger to be pressed EnrollCount times; with no sensor it never
        ''' is.</summary>
        Public Sub BeginEnroll()
        End Sub

        ''' <summary>The template of the last capture or enrolment: none has been made.</summary>
        Public Function GetTemplateAsString() As String
            Return ""
        End Function

        ''' <summary>Writes the image of the last finger read; no finger has been read.</summary>
        Public Sub SaveJPG(ByVal fileName As String)
            Throw New IOException("No fingerprint image has been read.")
        End Sub

        ''' <summary>Two templates match when they are the same, non-empty template.</summary>
        Public Function VerFingerFromStr(ByRef regTemplate As String, ByVal verTemplate As String, ByVal doLearning As Boolean, ByRef regChanged As Boolean) As Boolean
            regChanged = False
            Return regTemplate <> "" AndAlso regTemplate = verTemplate
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
