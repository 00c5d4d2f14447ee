' Shared helpers: opening the help file, two distance calculations on coordinate arrays, and a
' handler that shows unexpected exceptions in a message box. The members work independently,
' except that Distance_Point_Line uses Distance_Point_Point3D for the length of the line.
Option Explicit On
Imports System.Math
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.sldworks

Partial Module CommonFunctions
#Region "Help-Funktionen"
    Public Sub ShowHelp(ByVal iSwApp As ISldWorks)
        ' The help file name is read from the application settings at each call.
        iSwApp.OpenCHMHelp(My.MySettings.Default.HelpFileName, 2)
    End Sub
#End Region

    ''' <summary>
    ''' Punkt-Geraden-Abstand-Funktion
    ''' </summary>
    ''' <param name="aDot"></param>
    ''' <param name="aLineDot1"></param>
    ''' <param name="aLineDot2"></param>
    Friend Function Distance_Point_Line(ByVal aDot As Double(), ByVal aLineDot1 As Double(), ByVal aLineDot2 As Double()) As Double
        Dim lLen, lDistx As Double
        ' The distance is the absolute 2D cross product of (point minus first line point) and
        ' (second minus first line point), divided by the line length; only X and Y enter the
        ' cross product. Example: line (0,0,0) to (2,0,0) and point (1,3,0) give |1·0 − 3·2| / 2 =
        ' 3. Coincident line points give a zero length, so the result is NaN or infinite.
        lLen = Distance_Point_Point3D(aLineDot1, aLineDot2)
        lDistx = Abs((aDot(0) - aLineDot1(0)) * (aLineDot2(1) - aLineDot1(1)) - (aDot(1) - aLineDot1(1)) * (aLineDot2(0) - aLineDot1(0))) / lLen
        Return lDistx
    End Function

    ''' <summary>
    ''' Punkt-Punkt-Abstand-Funktion
    ''' </summary>
    ''' <param name="aPoint1"></param>
    ''' <param name="aPoint2"></param>
    Friend Function Distance_Point_Point3D(ByVal aPoint1() As Double, ByVal aPoint2() As Double) As Double
        ' Each array needs at least three elements. Example: (0,0,0) and (1,2,2) give Sqrt(1 + 4 +
        ' 4) = 3.
        Return Sqrt(((aPoint1(0) - aPoint2(0)) ^ 2) + ((aPoint1(1) - aPoint2(1)) ^ 2) + ((aPoint1(2) - aPoint2(2)) ^ 2))
    End Function

#Region "Error-Handling-Funktionen"
    ''' <summary>
    ''' Zeigt unhandled Exceptions in einer Messagebox an
    ''' </summary>
    ''' <param name="obj">Obj-Parameter des EventHandlers</param>
    ''' <param name="args">Args-Parameter des EventHandlers</param>
    Friend Sub ErrorHandler(ByVal obj As Object, ByVal args As UnhandledExceptionEventArgs)
        Dim ex As Exception
        ' DirectCast throws if ExceptionObject is not an Exception. The message text ends with
        ' ex.ToString, which holds the exception type, message and stack trace.
        ex = DirectCast(args.ExceptionObject, Exception)
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(GetType(SwAddin))
        Dim asmName As System.Reflection.AssemblyName = asm.GetName
        System.Windows.Forms.MessageBox.Show("Es ist ein Fehler in " & asmName.Name & ", Version " & asmName.Version.ToString & AppDomain.CurrentDomain.FriendlyName & " aufgetreten. Er wird weiter unten angezeigt. Bitte kopieren Sie den Text mit STRG + C in die Zwischenablage und senden ihn an support@vendor.example. Bitte vermerken Sie, wie der Fehler zustande kam und geben Sie möglichst eine Kurzbeschreibung in englischer Sprache an." & vbNewLine & vbNewLine & ex.ToString, asmName.Name & " - " & My.Resources.LanguageRes.ErrorMsg_UnknownError, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Protokolliert Fehler von try-catch-Blöcken
    ''' </summary>
    ''' <param name="ex">Exception im catch-Block</param>
    ''' <param name="function_name">Funktionsname, in der sich der Fehler befand</param>
    Friend Sub ErrorLogger(ByVal ex As System.Exception, ByVal function_name As String)

        Stop
        Throw New Exception()

    End Sub
#End Region

End Module
