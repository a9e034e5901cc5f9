// The editor functions that FrmNotificaciones calls through WebBrowser.Document.InvokeScript:
// SetContent puts the notice's HTML in the page's text area and GetContent returns it.
function editor() {
    return document.getElementById("contenido");
}

function SetContent(html) {
    editor().value = (html === null || html === undefined) ? "" : String(html);
    return true;
}

function GetContent() {
    return editor().value;
}
