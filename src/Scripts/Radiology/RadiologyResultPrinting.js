// Client script of the Radiology Result Printing page. Server controls are found by the end of
// their client id ("_" + server ID), whatever prefix the host gives them; the server buttons that
// the page hides are posted through __doPostBack, which the UpdatePanel turns into a partial post.
function control(id) { return $('[id$=_' + id + ']'); }
function post(id) { __doPostBack(control(id).attr('name'), ''); }

// The filter buttons of each hidden field, by the value they set.
var filterButtons = {
    hidType: { All: 'TypeAllButton', IP: 'TypeIPButton', OP: 'TypeOPButton' },
    hidPriority: { All: 'PrioAllButton', Normal: 'PrioNormalButton', Emergency: 'PrioEmergButton' },
    hidPrint: { All: 'PrintAllButton', Pending: 'PrintPendingButton', Printed: 'PrintPrintedButton' },
    hidverification: { All: 'VerifAllButton', Verified: 'VerifVerifiedButton', Partial: 'VerifiedPartialButton' }
};

function ShowError(kind, message) {
    $.gritter.add({ title: kind, text: message, time: 4000 });
}

function PrintPreview(url) {
    window.open(url, '_blank');
}

// Runs as soon as the buttons exist, before the server's document-ready scripts, which
// re-highlight the buttons for a chosen summary box.
function SetColor() {
    var apply = function () {
        $.each(filterButtons, function (hidden, buttons) {
            $.each(buttons, function (value, button) {
                control(button).toggleClass('ActiveButton', control(hidden).val() === value);
            });
        });
    };
    if (document.readyState === 'loading') document.addEventListener('DOMContentLoaded', apply); else apply();
}

function DateFunction() {
    $('.datepick').datepicker({ dateFormat: 'dd/mm/yy' });
}

// Brings the page back to the scroll position kept in hidScrollHeight.
function SetPagination() {
    $(window).scrollTop(Number($('#hidScrollHeight').val()) || 0);
}

// The dialogs are kept inside the UpdatePanel, so their fields are posted with the form.
function dialog(selector, title) {
    return $(selector).dialog({ autoOpen: false, modal: true, width: 480, title: title, appendTo: control('printupdate') });
}

// The div's page placement (float, margins) is dropped inside the dialog, where it would push the
// fields aside and lay the Film Details box under the buttons.
function SetDialog() {
    $('#DivDeliverdDetails').css({ float: 'none', margin: 0 });
    control('chkAllFilimDetails').parent().css('margin-left', 0);
    dialog('#DivDeliverdDetails', 'Result Delivery').dialog('open');
}

function OpenMailDialog() {
    dialog(control('DivMailConfirm'), 'Mail Result').dialog('open');
}

function CheckAll(box) {
    $('input[id*=chkItems]').prop('checked', box.checked);
    post('btndummy');
}

function GetCheckedItems(box) {
    post('btndummy');
}

function CheckAllTest(box) {
    $('input[id*=chkTest_]:enabled').prop('checked', box.checked);
}

// Called by ASP.NET AJAX after the first load and after every partial post.
function pageLoad() {
    DateFunction();
    $('#DivDeliverdDetails, [id$=_DivMailConfirm]').filter(function () {
        return !$(this).parent().hasClass('ui-dialog');
    }).hide();
}

$(window).on('scroll', function () { $('#hidScrollHeight').val($(window).scrollTop()); });

$.each(filterButtons, function (hidden, buttons) {
    $.each(buttons, function (value, button) {
        $(document).on('click', '[id$=_' + button + ']', function () {
            control(hidden).val(value);
            control('hdnTopClick').val('Y');
            post('btnshow');
        });
    });
});

$(document).on('click', '.SummaryMain', function () {
    $(this).find('input[type=radio]').prop('checked', true);
    control('hdnTopClick').val('N');
    post('btnshow');
});

// Procedure-group picker.
$(document).on('click', '#spnProcedureGroups', function (e) {
    if (!$(e.target).closest('.divNurseStationSel').length) control('divNurseStationSel').toggle();
});
$(document).on('click', '#ChkAll', function () {
    $('.divNurseStationSel li input[type=checkbox]').prop('checked', this.checked);
});
$(document).on('click', '#btnNurseOk', function () {
    var codes = $('.divNurseStationSel li').filter(function () {
        return $(this).find('input[type=checkbox]').prop('checked');
    }).map(function () { return $(this).attr('data-nscode'); }).get();
    control('hdnNSCode').val(codes.join(','));
    control('divNurseStationSel').hide();
    post('btnshow');
});
$(document).on('click', '#btnNurseClose, #imgNurseClose', function () {
    control('divNurseStationSel').hide();
});

// Mail: the icon of a bill header asks the server for the confirmation.
$(document).on('click', '.btnmain', function () {
    control('hidBmcSlno').val($(this).attr('data-bmcslno'));
    post('btnMailSend');
});
$(document).on('click', '#btnSend', function () {
    PrintPreview('RadiologyResultPrintPreview.aspx?Page=ResultMail');
    $('#DivSendingCompleted').show();
});
$(document).on('click', '#btnCancel', function () {
    control('DivMailConfirm').dialog('close');
});

// Delivery dialog.
$(document).on('click', '#btnSaveResultDeliveryTemp', function () {
    post('btnSaveResultDelivery');
});
$(document).on('click', '[id$=_btnCancel]', function () {
    $('#DivDeliverdDetails').dialog('close');
});
