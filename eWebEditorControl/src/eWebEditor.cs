/*
 * Renders a server-side rich text editor control whose settings live in ViewState and fall back to
 * fixed defaults when unset. On each load, the posted form field named by the control's UniqueID
 * is copied into Value, so edits survive postback. Render writes that same field name in both of
 * its branches. Internet Explorer 5 or later on Win32 gets a hidden input plus an iframe loading
 * the editor page under BasePath, with the settings passed as query parameters. Every other
 * browser gets a plain textarea.
 */
using System;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.ComponentModel;
using System.Security.Permissions;
using eWebEditorControl;
using System.Web;


namespace eWebEditorControl
{
    // Implements 
    // -   ValidationProperty = "Value" so "Value" can be used in validation controls like RequiredFieldValidator
    //   ValidationProperty must be "Value", not "Text" to support multiple-language version of the editor.  
    //
	
    /// <summary>
    /// eWebEditor 的服务器端控件
    /// </summary>
    [
    DefaultProperty("Value"),
    ToolboxData("<{0}:eWebEditor runat=server></{0}:eWebEditor>"),
    Designer("eWebEditorControl.eWebEditorDesigner"),
    ValidationProperty("Value"),   
    ParseChildren(false)
    ]
    public class eWebEditor : WebControl
    {
    
        /// <summary>
        /// Editor content kept in ViewState and named by ValidationProperty; the getter returns an
        /// empty string rather than null when nothing was set or posted.
        /// </summary>
        [
        Bindable(true),
        DefaultValue("")      
        ]
        public string Value
        {
            get {
                object o = ViewState["Value"];
                return (o != null) ? ((string)o) : string.Empty; 
            }     
            set { ViewState["Value"] = value; }
        }

        /// <summary>
        /// Prepended directly to "eWebEditor.htm", so it needs a trailing slash; the default yields
        /// "/ewebeditor/eWebEditor.htm?id=...".
        /// </summary>
        [
        DefaultValue("/ewebeditor/"),
        Bindable(true)
        ]
        public string BasePath
        {
            get {
                object o = ViewState["BasePath"];
                return (o != null) ? ((string)o) : "/ewebeditor/"; 
            }
            set { ViewState["BasePath"] = value; }
        }

        /// <summary>
        /// Sent as the style query parameter of the iframe URL; "coolblue" when unset.
        /// </summary>
        [
        Bindable(true),
        DefaultValue("coolblue")      
        ]
        public string StyleID
        {
            get {
                object o = ViewState["StyleID"];
                return (o != null) ? ((string)o) : "coolblue"; 
            }
            set { ViewState["StyleID"] = value; }
        }

        /// <summary>
        /// This and the following string settings each read back as empty when unset and are
        /// appended unchanged to the iframe URL, some under a renamed key such as
        /// OriginalFilenameA.
        /// </summary>
        [
        Bindable(true),
        DefaultValue("")      
        ]
        public string CusDir
        {
            get  
            {
                object o = ViewState["CusDir"];
                return(o != null)?((string)o):"";
            }
            set { ViewState["CusDir"] = value; }
        }

        [
        Bindable(true),
        DefaultValue("")      
        ]
        public string OriginalFilename
        {
            get { 
                object o = ViewState["OriginalFilename"];
                return(o !=null)?((string)o):"";
            }
            set { ViewState["OriginalFilename"] = value; }
        }

        [
        Bindable(true),
        DefaultValue("")      
        ]
        public string SaveFilename
        {
            get { 
                object o = ViewState["SaveFilename"];
                return(o != null)?((string)o):"";
            }
            set { ViewState["SaveFilename"] = value; }
        }

        [
        Bindable(true),
        DefaultValue("")      
        ]
        public string SavePathFilename
        {
            get { 
                object o = ViewState["SavePathFilename"];
                return(o !=null)?((string)o):"";
            }
            set { ViewState["SavePathFilename"] = value; }
        }

        [
        Bindable(true),
        DefaultValue("")      
        ]
        public string ExtCSS
        {
            get { 
                object o = ViewState["ExtCSS"];
                return(o != null)?((string)o):"";
            }
            set { ViewState["ExtCSS"] = value; }
        }

        /// <summary>
        /// 当WebControl调用OnLoad时，OnLoad会激发Load事件处理程序。
        /// </summary>
        protected override void OnLoad(EventArgs e)
        {
            // Render names its field with UniqueID, so a posted value replaces Value; when the
            // field is absent, as on a first request, the ViewState value is kept.
            if(Page.Request.Form[UniqueID] != null)
            {
                Value = Page.Request.Form[UniqueID];
            }
            // Called after Value is updated, so Load handlers already see the posted text.
            base.OnLoad(e);
        }

        /// <summary>
        /// Render this control to the output parameter specified.
        /// </summary>
        /// <param name="output"> The HTML writer to write out to </param>
        protected override void Render(HtmlTextWriter output)
        {
            HttpBrowserCapabilities hbc = Page.Request.Browser;
            // Only this browser check chooses the iframe editor; failing it falls through to the
            // textarea branch.
            if (hbc.Browser == "IE" && hbc.MajorVersion >= 5 && hbc.Win32)
            {
                // For UniqueID "Editor1" with defaults this gives
                // "/ewebeditor/eWebEditor.htm?id=Editor1&style=coolblue&CusDir=&OriginalFilenameA=&SaveFilenameA=&SavePathFilenameA=&ExtCSS=".
                string sUrlAdd = BasePath + "eWebEditor.htm?id=" + UniqueID + "&style=" + StyleID + "&CusDir=" + CusDir + "&OriginalFilenameA=" + OriginalFilename + "&SaveFilenameA=" + SaveFilename + "&SavePathFilenameA=" + SavePathFilename + "&ExtCSS=" + ExtCSS;

                // Holds the HTML-encoded content under the UniqueID name that OnLoad reads back;
                // the iframe URL carries the same UniqueID as id.
                output.Write("<input type=hidden name=\"{0}\" value=\"{1}\">", UniqueID, HttpUtility.HtmlEncode(Value));
                // Width and Height are Unit values written into the attributes as their string
                // form.
                output.Write("<iframe ID=\"eWebEditor\" src=\"{0}\" frameborder=0 scrolling=no width=\"{1}\" height=\"{2}\"></iframe>",
                    sUrlAdd, Width, Height);
            }
            else
                output.Write("<TEXTAREA name=\"{0}\" id=\"{0}\" style=\"width:{1};height:{2}\" cols=100 rows=18>{3}</TEXTAREA>",
                    UniqueID, Width, Height, HttpUtility.HtmlEncode(Value));
        }

    }
}
