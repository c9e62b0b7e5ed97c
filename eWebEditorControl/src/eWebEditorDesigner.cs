/*
 * Renders the eWebEditor control in the visual designer as an iframe preview.
 */
using System;
using System.Web.UI;
using System.ComponentModel;
using System.Web.UI.Design;
using eWebEditorControl;

namespace eWebEditorControl
{
    public class eWebEditorDesigner:ControlDesigner
    {
        public override string GetDesignTimeHtml()
        {
            eWebEditor rc = (eWebEditor)Component;         
           // Format slots 0 and 1 size the iframe from the control's Width and Height, and slot 2
           // passes its ID in the query string.
           return String.Format("<iframe src=\"http://127.0.0.1/aspnet/eWebEditor/eWebEditor.htm?id={2}&style=coolblue&showmiddle=&autoheight=false&LinkDesignViewA=Hide\" width={0} height={1}></iframe>",
                rc.Width, rc.Height, rc.ID);
       }   
    }      

} 
