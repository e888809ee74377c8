Namespace CyrofenInventoryBusinessRules

    ''' <summary>
    '''The DataSet that the frmEmailConfiguration designer binds: the xConfigurations set under the
    '''designer's name.
    '''</summary>
    Friend Class dsConfigurations
        Inherits clsDsxConfigurations
    End Class

End Namespace
