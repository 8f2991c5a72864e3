Imports LMHypKernelWrp9

''' <summary>
''' The property object GetPropertyClass hands to the host: the object's wrapper and the
''' accordion it belongs to.
''' </summary>
Public Class AccordionPropertyClass
    Public m_objectwrp As CLMObject
    Public m_obj As OBJAccordion

    Public Sub New(ByVal objwrp As CLMObject, ByVal obj As OBJAccordion)
        m_objectwrp = objwrp
        m_obj = obj
    End Sub
End Class
