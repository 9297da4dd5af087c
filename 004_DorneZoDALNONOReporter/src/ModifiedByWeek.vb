' Exposes the ModifiedByWeek.rpt layout as a typed Crystal Reports class. ReportClass finds the
' embedded layout through ResourceName, and the read-only section properties return entries of
' ReportDefinition.Sections by position. CachedModifiedByWeek.CreateReport builds an instance of
' this class, gives it its own Site, and returns it through ICachedReport.
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
''' <summary>
''' Ten sections are exposed, at positions 0 to 9. Name numbers do not follow position: Section10
''' reads index 2, Section8 reads index 4, Section9 reads index 6 and Section7 reads index 7.
''' </summary>
Public Class ModifiedByWeek
    Inherits ReportClass

    ''' <summary>
    ''' Nothing is set up here; the layout is located through ResourceName, not in the constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns a fixed name and ignores assignments, so callers cannot point this class at a
    ''' different layout.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "ModifiedByWeek.rpt"
        End Get
        Set(ByVal Value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Kept out of the property grid and out of designer-generated code, because the section is
    ''' read from the loaded layout each time.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(8)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 9 is the highest used, so the loaded layout needs at least ten sections for
            ' every getter here to resolve.
            Return ReportDefinition.Sections(9)
        End Get
    End Property

End Class
