' Binds a Crystal Reports ReportClass to the report resource named "rpt_GJ_Inventory.rpt" and
' exposes its first five sections as typed properties. The name properties return fixed values and
' their setters throw away whatever is assigned. Each section property reads
' ReportDefinition.Sections by index on every call, so the loaded report needs at least five
' sections.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

Public Class rpt_GJ_Inventory
    Inherits ReportClass
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The setter ignores assignments, so ResourceName returns the fixed .rpt name whatever callers
    ''' set.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "rpt_GJ_Inventory.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
    ''' <summary>
    ''' Returns True and ignores assignments, so the value cannot be changed.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property
    ''' <summary>
    ''' Returns the same unqualified name as ResourceName, with no namespace prefix.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "rpt_GJ_Inventory.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so the designer neither shows
    ''' nor saves the section.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 0 is the first section, and Section2 to Section5 read indexes 1 to 4.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' This is the highest index used, so a report with fewer than five sections makes this
            ' property fail.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property
End Class
