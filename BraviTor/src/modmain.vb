Option Strict Off
Option Explicit On

Module modmain

    Public Enum eDatabaseType
        DataSystem = 0
        DataGen = 1     'General database
        DataDiv = 2     'Dividend database
        DataPrm = 3     'ProdMast database
        DataGCV = 4     'Guaranteed Cash Value
        DataBen = 5     'Amount database
        DataPrd = 6     'Product database
        DataMrt = 7     'Mortality database
        DataOut = 8     'Out database
        DataDat = 9     'Data database
    End Enum

    Public gblnLoadForm As Boolean
    Public gblnPreview As Boolean

    Public Const gcstrDataFolder As String = "Data\"
    Public Const gcstrAppPath As String = "C:\Program Files\ExampleCo\Illustration\"

    Public Declare Function GetDesktopWindow Lib "user32" () As Long

    'Indicates if this is a development copy or for production
    Public Const gblnProduction As Boolean = True

    'Report extension currently used
    Public Const gcstrReportExt As String = ".xml"
    ''' <summary>
    ''' Bounds are inclusive, giving 2 by 10 elements.
    ''' </summary>
    Public gstrVersion(1, 9) As String


    Public Const gcstrExportPath As String = "Data\Export\"


    ''' <summary>
    ''' Trims, strips every trailing "\" and appends exactly one. Example: "C:\Data\\ " gives
    ''' "C:\Data\". An empty string stays empty, but a string of spaces becomes "\".
    ''' </summary>
    Public Function FormatFolder(ByVal pstrFolderName As String) As String

        If pstrFolderName = "" Then
            FormatFolder = ""
            Exit Function
        Else
            pstrFolderName = Trim(pstrFolderName)

            'Remove all trailing "\"
            Do While Right(pstrFolderName, 1) = "\"
                pstrFolderName = Left(pstrFolderName, Len(pstrFolderName) - 1)
            Loop

            FormatFolder = pstrFolderName & "\"
        End If

    End Function

    Public Sub UpdateLinks()

    End Sub

    ''' <summary>
    ''' Returns everything up to and including the last "\". Example: "C:\a\b.txt" gives "C:\a\".
    ''' With no "\" the loop ends at 0 and the result is "".
    ''' </summary>
    Private Function GetPathPart(ByVal pstrPath As String) As String

        Dim i As Integer

        For i = Len(pstrPath) To 1 Step -1
            If Mid(pstrPath, i, 1) = "\" Then Exit For
        Next

        GetPathPart = Left(pstrPath, i)

        Exit Function

    End Function

End Module
