' Strongly typed wrapper over the ReleaseBreakdown.rpt layout. The base report class loads the
' layout named by ResourceName, and the section properties below return its sections by fixed
' position. These indexes are tied to the layout's section order, so reordering, adding or
' removing sections in the .rpt file shifts what each property returns.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

Public Class ReleaseBreakdown
	Inherits ReportClass

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The setter ignores its value, so the resource name cannot be redirected at run time.
	''' </summary>
	Public Overrides Property ResourceName() As String
		Get
			Return "ReleaseBreakdown.rpt"
		End Get
		Set(ByVal Value As String)
			' Do nothing
		End Set
	End Property

#Region " Sections "

	''' <summary>
	''' Property numbers do not follow index order: Section17 is position 0 and Section2 is position
	''' 1. The attributes hide these properties from the property grid and from designer
	''' serialization, so the designer never writes them out.
	''' </summary>
	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section17() As Section
		Get
			Return Me.ReportDefinition.Sections(0)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section2() As Section
		Get
			Return Me.ReportDefinition.Sections(1)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section18() As Section
		Get
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section1() As Section
		Get
			' Section1 maps to position 3, after Section17, Section2 and Section18.
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section9() As Section
		Get
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section3() As Section
		Get
			Return Me.ReportDefinition.Sections(5)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section10() As Section
		Get
			Return Me.ReportDefinition.Sections(6)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section6() As Section
		Get
			Return Me.ReportDefinition.Sections(7)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section4() As Section
		Get
			Return Me.ReportDefinition.Sections(8)
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public ReadOnly Property Section5() As Section
		Get
			' This is the last mapped position, 9, so the properties cover the ten positions 0 to
			' 9.
			Return Me.ReportDefinition.Sections(9)
		End Get
	End Property

#End Region

End Class
