// Client side of the Doctor Leave page: the functions that the server's startup scripts call, the
// doctor picker, and the grid's header checkbox.

// Shows a message, which may hold <b>, under its title ('Warning' or 'Info').
function ShowError(title, message) {
    $('<div></div>').html(message).dialog({
        title: title, modal: true,
        buttons: { OK: function () { $(this).dialog('close'); } },
        close: function () { $(this).dialog('destroy').remove(); }
    });
}

// Asks whether to save although the doctor has bookings; yes saves with hdnShowMessage "Y".
function ShowConfirmMessage() {
    $('#divconfirmation').text('The doctor has bookings in the selected sessions. Save the leave anyway?').dialog({
        modal: true,
        buttons: {
            Yes: function () {
                $(this).dialog('close');
                $('#hdnShowMessage').val('Y');
                $('#btnSave').click();
            },
            No: function () { $(this).dialog('close'); }
        }
    });
}

// Date pickers on the date boxes, in dd/MM/yyyy; a picked date writes its day name beside it.
function dtpicker() {
    $.each([['#txtDateFrom', '#dayFrom', '#txtDay'], ['#txtDateTo', '#dayTo', '#txtToDay']], function (i, ids) {
        $(ids[0]).datepicker({
            dateFormat: 'dd/mm/yy',
            onSelect: function () {
                var day = $.datepicker.formatDate('DD', $(this).datepicker('getDate'));
                $(ids[1]).val(day);
                $(ids[2]).text(day);
            }
        });
    });
}

// Pages the session grid on the client, PageSize rows a page; hidden rows stay in the form.
function Pagination() {
    var pageSize = 9, rows = $('#grdSession tr').has('.chkSubGrid'), pages = Math.ceil(rows.length / pageSize);
    $('#grdSessionPager').remove();
    if (pages < 2) return;
    var pager = $('<div id="grdSessionPager" class="pgr"></div>').insertAfter('#grdSession');
    function show(page) {
        rows.hide().slice(page * pageSize, (page + 1) * pageSize).show();
        pager.empty();
        $.each([['First', 0], ['Prev.', Math.max(page - 1, 0)]], link);
        for (var p = 0; p < pages; p++) link(0, [String(p + 1), p]);
        $.each([['Next', Math.min(page + 1, pages - 1)], ['Last', pages - 1]], link);
        function link(i, item) {
            $(item[1] === page && /^\d+$/.test(item[0]) ? '<span></span>' : '<a href="#"></a>').text(item[0]).css('margin', '0 4px')
                .click(function () { show(item[1]); return false; }).appendTo(pager);
        }
    }
    show(0);
}

// Runs after the page's first load and after every partial postback, on the new inputs.
function pageLoad() {
    $('#txtDocname').autocomplete({
        source: 'DoctorSearch.ashx',
        minLength: 1,
        select: function (event, ui) {
            $('#txtDocname').val(ui.item.label);
            $('#hidDocCode').val(ui.item.value);
            return false;
        },
        focus: function () { return false; }
    }).on('input', function () { $('#hidDocCode').val(''); });
    // Mono's HtmlControl forgets a cleared Disabled, so the markup's disabled comes back on Save after
    // each postback: Save is enabled whenever the grid has sessions, as the code-behind means it.
    $('#btnSave').prop('disabled', $('#grdSession .chkSubGrid').length === 0);
}

$(document).on('click', '.chkMainGrid', function () { $('.chkSubGrid').prop('checked', this.checked); });
$(document).on('click', '#btnclose', function () { window.close(); });
