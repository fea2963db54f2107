// Client side of the Diet Approval page: the functions that the server's RunScript calls invoke.
function ShowError(title, message) {
    $('<div></div>').text(message).dialog({
        title: title,
        modal: true,
        resizable: false,
        buttons: { 'OK': function () { $(this).dialog('close'); } },
        close: function () { $(this).dialog('destroy').remove(); }
    });
}

function ShowSuccess(message) {
    ShowError('Success', message);
}

function SetDatePicker() {
    $('#txtFromdate, #txtTodate').datepicker({ dateFormat: 'dd/mm/yy' });
}

function scrolltbl() {
    $('#tblApproval').parent().css({ 'max-height': Math.max(150, $(window).height() - 350) + 'px', 'overflow-y': 'auto' });
}

function LoadPendList(dbsno, advance, settled, refund, balance, ptNo, ptName) {
    $.ajax({
        url: 'DietApproval.aspx/LoadPendList',
        type: 'POST',
        contentType: 'application/json; charset=utf-8',
        dataType: 'json',
        data: JSON.stringify({ paramData: { Dbsno: dbsno, DietGroup: DboString, Dietstaus: $('#rdnApproved').is(':checked') ? 'A' : '' } }),
        success: function (result) { $('#divDietDtl').html(result.d); }
    });
}

function CancelRequest(dbSlNo) {
    $('#divCancelDietMsgBox').dialog({
        title: 'Cancel Diet',
        modal: true,
        resizable: false,
        width: 362,
        buttons: {
            'Yes': function () { $(this).dialog('close'); $('#btnForDietCancel').click(); },
            'No': function () { $(this).dialog('close'); }
        },
        close: function () { $(this).dialog('destroy'); }
    });
}

// a click on a booking row shows its diet items
$(document).on('click', '#tblApproval tr.RwData', function (e) {
    if ($(e.target).is('input')) return;
    var row = $(this);
    function field(name) { return row.find('input[name$=' + name + ']').val(); }
    $('#tblApproval tr.RwData').removeClass('selectedCell');
    row.addClass('selectedCell');
    $('#hdnRindex').val(row.index());
    LoadPendList(field('hdndbslno'), field('hdnAdvance'), field('hdnSettled'), field('hdnRefund'),
        field('hdnBalance'), field('hdnPtNo'), field('hdnPatName'));
});

// the header box ticks or unticks every enabled row box
$(document).on('click', 'input[name$=ChkMarkall]', function () {
    $('input[name$=chkApprove]:enabled').prop('checked', this.checked);
});
