// The GSTR-4 models name System.Xml.Schema.XmlSchemaForm as XmlForm.
global using XmlForm = System.Xml.Schema.XmlSchemaForm;
