' Binds the LockedItems.rpt layout to a typed Crystal Reports class. ReportClass finds the layout
' through ResourceName, and the section properties return ReportDefinition.Sections entries by
' position. CachedLockedItems.CreateReport builds an instance of this class and gives it its own
' Site.
Option Strict Off
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
''' <summary>
''' Six sections are exposed, at positions 0 to 5. Section6 reads index 2, and Section3 reads index
''' 3.
''' </summary>
Public Class LockedItems
    Inherits ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns a fixed name and drops assignments, so the loaded layout cannot be changed through
    ''' this property.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "LockedItems.rpt"
        End Get
        Set(ByVal Value As String)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' Kept out of the property grid and out of designer-generated code, since the value comes from
    ''' the loaded layout.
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
    Public ReadOnly Property Section6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 5 is the highest used, so the layout needs at least six sections.
            Return ReportDefinition.Sections(5)
        End Get
    End Property

End Class
