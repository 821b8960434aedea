// TurboDoc Web: the page scripts that the code-behind calls (RegisterStartupScript, onblur, onkeydown).

function byId(id, w) { return (w || window).document.getElementById(id); }

// Main: copies the chosen company and document into the hidden fields that CmdSelSoc_Click reads.
function SelSoc() {
    var lock = byId('CboLock'), soc = byId('CboSoc'), doc = byId('CboDoc');
    if (lock.value == '1' && (doc.disabled || doc.selectedIndex <= 0)) {
        if (doc.disabled) { lock.value = '0'; return true; }   // "Cambia": choose again
    }
    if (!soc.disabled) {
        if (soc.selectedIndex <= 0) { alert('Selezionare la società'); return false; }
        byId('HSocSel').value = soc.value.split('-')[0];
    }
    byId('HDocSel').value = doc.selectedIndex > 0 ? doc.value : '';
    lock.value = '1';
    return true;
}

// After a save: the results page (or the multi-insert list) that holds this frame refreshes its grid.
function RefreshGrd() {
    for (var w = window.parent; ; w = w.parent) {
        var b = byId('CmdRefreshGriglia', w);
        if (b) { b.click(); return; }
        if (w == w.parent) break;
    }
    top.location.href = 'Main.aspx?RiaproSu=VIS';
}

// After insert and send: the main page opens a new insertion form.
function RefreshIns() {
    var b = byId('CmdRefreshIns', top);
    if (b) b.click(); else top.location.href = 'Main.aspx?RiaproSu=INS';
}

// After a search: the main page shows the results.
function Ricerca() { top.location.href = 'Main.aspx?RiaproSu=VIS'; }

// The mail is sent (or cancelled): the page that holds the mail popup reloads and reads the session flags.
function InserimentoAvvenuto() {
    if (window.parent != window) window.parent.location.href = window.parent.location.pathname;
}

// The recipients are chosen: the mail form reloads and takes them from the session.
function SelezioneEffettuata() {
    if (window.parent != window) window.parent.location.href = window.parent.location.pathname;
}

// The field whose list is open is kept in view beside the popup.
function GetCordinates(id) {
    var e = byId(id);
    if (e && e.scrollIntoView) e.scrollIntoView();
}

// Enter moves to the next field instead of posting the form.
var EnterToTab = {
    init: function (form, submitOnLast) {
        if (!form) return;
        var els = form.elements;
        for (var i = 0; i < els.length; i++) {
            if (els[i].type != 'text' && els[i].tagName != 'SELECT') continue;
            els[i].onkeypress = function (ev) {
                ev = ev || window.event;
                if ((ev.keyCode || ev.which) != 13) return true;
                var all = this.form.elements, k;
                for (k = 0; k < all.length && all[k] != this; k++);
                for (k++; k < all.length; k++) {
                    if (!all[k].disabled && all[k].type != 'hidden' && all[k].offsetParent !== null) { all[k].focus(); return false; }
                }
                return !!submitOnLast;
            };
        }
    }
};

// Enter in a field would post the form: it is held back.
function showKeyCode(ev) {
    ev = ev || window.event;
    return (ev.keyCode || ev.which) != 13;
}

function isDate(v) {
    var m = /^(\d{1,2})\/(\d{1,2})\/(\d{4})$/.exec(v);
    if (!m) return false;
    var d = new Date(m[3], m[2] - 1, m[1]);
    return d.getFullYear() == m[3] && d.getMonth() == m[2] - 1 && d.getDate() == m[1];
}

// ddmmyyyy and dd-mm-yyyy are written as dd/mm/yyyy.
function normDate(v) {
    var m = /^(\d{2})(\d{2})(\d{4})$/.exec(v) || /^(\d{1,2})[-.](\d{1,2})[-.](\d{4})$/.exec(v);
    return m ? m[1] + '/' + m[2] + '/' + m[3] : v;
}

function ValidateDate(ctrl, formName) {
    if (ctrl.value == '') return true;
    ctrl.value = normDate(ctrl.value);
    if (!isDate(ctrl.value)) { alert('Data non valida (gg/mm/aaaa): ' + ctrl.value); ctrl.value = ''; return false; }
    return true;
}

// A field whose label names a date or an amount is checked on leaving it.
function Validate(ctrl, formName, label) {
    var l = (label || '').toLowerCase();
    if (l.indexOf('data') >= 0) return ValidateDate(ctrl, formName);
    if (l.indexOf('importo') >= 0 && ctrl.value != '' && !/^-?\d+([.,]\d+)?$/.test(ctrl.value.replace(/\./g, '').replace(/,(?=\d+$)/, ','))) {
        alert('Importo non valido: ' + ctrl.value); ctrl.value = ''; return false;
    }
    return true;
}

// Scadenziario: "Salva riga" hands the row typed by hand to HFManualSca as the page reads it:
// the 2-character type, the date as dd/mm/yyyy, then the amount.
function SalvaRigaManuale() {
    var t = byId('cb_1'), d = byId('TxtDt_1'), i = byId('TxtImp_1');
    if (t && d && i) byId('HFManualSca').value = t.value + d.value.replace(/\b(\d)\b/g, '0$1') + i.value;
    return true;
}

// Lookup lists (List.aspx, Lista.aspx): a row is highlighted, chosen with a click and returned with a double click.
function highlight(tr, on) {
    if (tr.className == 'selezionata') return;
    if (on) { tr.coloreRiga = tr.style.backgroundColor; tr.style.backgroundColor = '#DDE6F5'; }
    else tr.style.backgroundColor = tr.coloreRiga || '';
}

function GetKeyPress(ev) {
    ev = ev || window.event;
    var tr = (ev.target || ev.srcElement);
    while (tr && tr.tagName != 'TR') tr = tr.parentNode;
    if (!tr) return;
    var rows = tr.parentNode.rows;
    for (var i = 0; i < rows.length; i++) { if (rows[i].className == 'selezionata') { rows[i].className = ''; rows[i].style.backgroundColor = ''; } }
    tr.className = 'selezionata';
    tr.style.backgroundColor = '#A5BAE0';
    var hf = byId('HF');
    if (hf && tr.id) hf.value = tr.id.replace(/^.*ROW_/, '');
    window.rigaScelta = tr;
}

// The chosen row goes into the caller's fields: Ret holds "column||field id;" pairs.
function clearTable(ev) {
    if (ev || window.event) GetKeyPress(ev);
    var tr = window.rigaScelta;
    if (!tr) return;
    var ret = byId('txtRet'), spec = ret ? (ret.value !== undefined ? ret.value : (ret.textContent || ret.innerText)) : '';
    var pairs = spec.split(';');
    for (var p = 0; p < pairs.length; p++) {
        var kv = pairs[p].split('||');
        if (kv.length < 2 || kv[1] == '') continue;
        var f = byId(kv[1], window.parent);
        if (!f) continue;
        // The column of that name, else one whose name begins with it (Denom: Denominazione), else the first (the code).
        var nome = kv[0].toLowerCase(), cella = null, simile = null;
        for (var c = 0; c < tr.cells.length; c++) {
            var t = tr.cells[c].title.toLowerCase();
            if (t == nome) { cella = tr.cells[c]; break; }
            if (!simile && nome != '' && t.indexOf(nome) == 0) simile = tr.cells[c];
        }
        cella = cella || simile || tr.cells[0];
        if (cella) f.value = (cella.textContent || cella.innerText).replace(/^\s+|\s+$/g, '');
    }
    var close = byId('Button3', window.parent);
    if (close) close.click();
}
