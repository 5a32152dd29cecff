Imports LicenseAgreement.ConversionData.UnitEntry
Imports LicenseAgreement.ConversionData.ConversionTable
Imports UnitConversion
Module ConversionData
#Region "Calculations Input Structure"

    Public DefaultUnitName As String
    Public CurrentTable As ConversionTable
    Public TableRowCount As Integer

#End Region

#Region "Friend Template of the multi services"

    Public Structure ConversionTable
        Public RowCount As Integer         'the number of rows  'sub objects
        Public Entries As UnitEntry()    'the object inforamtion 'rows
        Public Factors() As Single    'the excell data 'rows
        Public AtmPressure As Single 'actually is here because am lazy to make new structure
        Public ViewerFile() As ViewerFileEntry 'the services, slots 1 to 4
        Public ActiveViewerFiles As Integer 'the number of services in use

        Public Structure ViewerFileEntry
            Public ViewerFileName As String 'viewer file path
            Public ViewerFileFriendlyName As String 'service name
        End Structure
    End Structure

    Public Structure UnitEntry
        Public UnitName As String  'object ID
        Public UnitSymbol As String  'new name
        Public ScaleFactor As Single  'x offset
        Public Offset As Single  'y offset
        Public MinValue As Single  'min x
        Public MaxValue As Single  'max x
        Public DefaultValue As Single  'increasing %

        Public Coefficients() As Single   'data from appliance
        Public TypeCodes() As Integer  'Data Classify. Column
        Public SortOrder() As Integer  'Increasing % Column
        Public Aliases() As String 'unit
        Public Precision As Integer 'starting row
        Public Flags As Integer 'last row
        Public ReferenceIndices() As Integer   'Selected Min Column
        Public GroupIds() As Integer   'Selected Max Column
        Public Timestamp As Long    'time stamp
    End Structure

#End Region

    ''' <summary>
    ''' Bounds are upper indices, so this holds 11 rows by 2 columns.
    ''' </summary>
    Public ConversionMatrix(10, 1) As Integer

    Public Function ParseFloatOrZero(ByVal text As String) As Single
        Dim result As Single
        ' Empty, Nothing, out-of-range or wrong-culture text all give 0, so a real "0" cannot be
        ' told from bad input.
        If Single.TryParse(text, result) = False Then
            result = 0.0F
            ParseFloatOrZero = result
            Exit Function
        Else
            ParseFloatOrZero = result
            Exit Function
        End If
    End Function

    Function FindControlByName(ByVal parent As Windows.Forms.Control, ByVal controlName As String) As Windows.Forms.Control
        ' Searches direct children only, so a control inside a panel is not found; the first match
        ' wins and Nothing means none.
        For Each child As Windows.Forms.Control In parent.Controls
            If child.Name = controlName Then
                Return child
            End If
        Next
        Return Nothing
    End Function

    Public Sub SetAtmPressureRecursive(ByVal container As Windows.Forms.Control,
                                                ByVal atmPressure As Single)

        For i As Integer = 0 To container.Controls.Count - 1
            ' Exact type match: a control derived from UnitConvert is not updated but searched for
            ' children instead, and a UnitConvert's own children are never visited.
            If container.Controls(i).GetType Is GetType(UnitConversion.UnitConvert) Then
                Dim converter As UnitConversion.UnitConvert = container.Controls(i)
                ' Only pressure and flow-rate fields take the atmospheric pressure; other unit
                ' types keep theirs.
                If converter.DisplayUnitType = UnitTypeEnum.TypePressure Or converter.DisplayUnitType = UnitTypeEnum.TypeFlowRate Then
                    converter.AtmPressure = atmPressure
                End If
            Else
                If container.Controls(i).Controls.Count > 0 Then
                    SetAtmPressureRecursive(container.Controls(i), atmPressure)
                End If
            End If
        Next
    End Sub

End Module
