#!/usr/bin/env python3
"""Writes the .resx files of 004_ZaldeNor's forms from their designer code (run from anywhere).

The forms' own .resx files were not kept. Each form reads from its .resx only the keys its designer
code names, so this script reads those keys out of the designer code and writes them in the plainest
working form:
  * GetObject("X.Image") / GetObject("$this.Icon"): a blank 1x1 image / a blank 16x16 icon;
  * GetString(...): the text the control shows (combo items: days 1..31 and month names);
  * UserInterface is localizable: every resources.ApplyResources(control, "Name") reads the control's
    Text, Location and Size (and a few Visible/Enabled/Orientation/Dock values) from the .resx. They are
    laid out here from the container tree of InitializeComponent: labels beside the inputs they name,
    buttons and options in rows, grids, trees and boxes full width, so every control shows and can be
    reached. The texts the code compares ("Home", "Schedule", ...) are given as the code needs them.
"""
import base64
import os
import re
import struct
import zlib

SRC = os.path.join(os.path.dirname(os.path.abspath(__file__)), '..', 'src')

HEADER = '''<?xml version="1.0" encoding="utf-8"?>
<root>
  <resheader name="resmimetype"><value>text/microsoft-resx</value></resheader>
  <resheader name="version"><value>2.0</value></resheader>
  <resheader name="reader"><value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value></resheader>
  <resheader name="writer"><value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value></resheader>
  <assembly alias="System.Drawing" name="System.Drawing, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" />
  <assembly alias="System.Windows.Forms" name="System.Windows.Forms, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089" />
'''

MONTHS = ['January', 'February', 'March', 'April', 'May', 'June', 'July', 'August', 'September',
          'October', 'November', 'December']


def blank_png():
    def chunk(kind, data):
        return struct.pack('>I', len(data)) + kind + data + struct.pack('>I', zlib.crc32(kind + data) & 0xffffffff)
    return (b'\x89PNG\r\n\x1a\n' + chunk(b'IHDR', struct.pack('>IIBBBBB', 1, 1, 8, 6, 0, 0, 0))
            + chunk(b'IDAT', zlib.compress(b'\x00\x00\x00\x00\x00')) + chunk(b'IEND', b''))


def blank_ico():
    size = 16
    xor = b'\x00' * (size * size * 4)
    andmask = b'\x00' * (size * 4)
    bmp = struct.pack('<IiiHHIIiiII', 40, size, size * 2, 1, 32, 0, len(xor) + len(andmask), 0, 0, 0, 0) + xor + andmask
    return struct.pack('<HHH', 0, 1, 1) + struct.pack('<BBBBHHII', size, size, 0, 0, 1, 32, len(bmp), 22) + bmp


def esc(text):
    return text.replace('&', '&amp;').replace('<', '&lt;').replace('>', '&gt;')


class Resx:
    def __init__(self):
        self.entries = {}

    def string(self, name, text):
        self.entries[name] = '  <data name="%s" xml:space="preserve"><value>%s</value></data>\n' % (esc(name), esc(text))

    def typed(self, name, typename, value):
        self.entries[name] = '  <data name="%s" type="%s"><value>%s</value></data>\n' % (esc(name), typename, esc(value))

    def point(self, name, x, y):
        self.typed(name, 'System.Drawing.Point, System.Drawing', '%d, %d' % (x, y))

    def size(self, name, w, h):
        self.typed(name, 'System.Drawing.Size, System.Drawing', '%d, %d' % (w, h))

    def boolean(self, name, value):
        self.typed(name, 'System.Boolean, mscorlib', 'True' if value else 'False')

    def blob(self, name, typename, data):
        self.entries[name] = ('  <data name="%s" type="%s" mimetype="application/x-microsoft.net.object.bytearray.base64"><value>%s</value></data>\n'
                              % (esc(name), typename, base64.b64encode(data).decode()))

    def write(self, path):
        with open(path, 'w', encoding='utf-8') as f:
            f.write(HEADER)
            for name in sorted(self.entries):
                f.write(self.entries[name])
            f.write('</root>\n')


def designer_text(form):
    text = ''
    for name in sorted(os.listdir(SRC)):
        low = name.lower()
        if low.startswith(form.lower() + '.') and 'designer' in low:
            text += open(os.path.join(SRC, name), encoding='utf-8-sig').read()
    return text


def common_entries(text, resx, strings):
    """The GetObject and GetString keys of a designer: blank art, and the strings given."""
    for key in re.findall(r'resources\.GetObject\("([^"]+)"\)', text):
        if key.endswith('.Icon'):
            resx.blob(key, 'System.Drawing.Icon, System.Drawing', blank_ico())
        elif key.endswith('.Image'):
            resx.blob(key, 'System.Drawing.Bitmap, System.Drawing', blank_png())
    for key in re.findall(r'resources\.GetString\("([^"]+)"\)', text):
        m = re.match(r'(\w+)\.Items(\d*)$', key)
        if m:
            index = int(m.group(2) or 0)
            resx.string(key, MONTHS[index] if 'Month' in m.group(1) else str(index + 1))
        else:
            resx.string(key, strings.get(key, ''))


# ---------------------------------------------------------------------------------------------------
# UserInterface (localizable): texts and layout
# ---------------------------------------------------------------------------------------------------

TEXTS = {
    # the code compares these
    'cmdHome': 'Home', 'cmdSchedule': 'Schedule', 'cmdStorage': 'Report Storage', 'cmdUser': 'User Maintenance',
    'cmdOptions': 'Options', 'cmdChangeClientType': 'Change', 'cmdStartMainTimer': 'Start Schedule',
    'btnEmailAdd': 'Add', 'btnFTPAdd': 'Add', 'btnPeriodSave': 'Save', 'btnPeriodAdd': 'Add',
    # captions whose meaning the handlers give
    '$this': 'Belrotro Report Manager', 'NavigationPane1.TitlePanel.Text': 'Home',
    'cmdNewProcessGroup': 'New Process Group', 'cmdReportAdd': 'Add Report', 'cmdEventLog': 'Event Log',
    'cmdOptionsGeneral': 'General', 'cmdOptionsService': 'Service', 'cmdOptionsEmail': 'E-mail Accounts',
    'cmdOptionsGroups': 'Report Groups', 'cmdOptionsFTP': 'FTP Servers', 'cmdOptionsStatus': 'Status',
    'cmdOptionsRegistration': 'Registration', 'cmdOptionsPeriods': 'Custom Periods', 'Button6': 'Database Time',
    'Button1': 'Home', 'Button12': 'Refresh', 'Button7': 'Test Periods',
    'mnuProcessRunNow': 'Run Now', 'mnuProcessRunNowService': 'Run Now via Service',
    'mnuProcessRecalculate': 'Recalculate', 'mnuProcessAdd': 'Add', 'mnuProcessEdit': 'Edit',
    'mnuProcessHold': 'Hold', 'mnuProcessResume': 'Resume', 'mnuProcessDelete': 'Delete',
    'mnuReportAdd': 'Add', 'PreviewToolStripMenuItem': 'Edit', 'PreviewToolStripMenuItem1': 'Preview',
    'mnuReportDelete': 'Delete', 'mnuGroupAdd': 'Add', 'mnuGroupEdit': 'Edit', 'mnuGroupDelete': 'Delete',
    'mnuCustomDelete': 'Delete', 'cmdAutoRefresh': 'Refresh', 'chkAutoRefresh': 'Auto Refresh',
    'chkShowIDS': 'Show IDs', 'chkShowRPTIDS': 'Show IDs', 'chkShowGroupRecord': 'Show IDs',
    'cmdServiceStart': 'Start', 'cmdServicePause': 'Pause', 'cmdServiceStop': 'Stop', 'cmdServiceRestart': 'Restart',
    'cmdSavePublicSettings': 'Save', 'cmdClearLog': 'Clear Log', 'cmdTransfer': 'Transfer',
    'btnDeleteUser': 'Delete User', 'btnCancelUser': 'Cancel', 'chkClientLocked': 'Client Locked',
    'optClientMaster': 'Master', 'optClientAdmin': 'Remote Admin', 'optClientViewer': 'Viewer',
    'optClientNormal': 'Normal', 'optClientService': 'Service Module', 'btnEmailSendTest': 'Send Test',
    'chkUseSMTPSSL': 'Use SSL/TLS', 'chkAnonymousLogin': 'Anonymous Login', 'chkFTPAnonymous': 'Anonymous Login',
    'cmdFTPTest': 'Test', 'optFTPSecNone': 'None', 'optFTPSecAuthTLS': 'AUTH TLS', 'optFTPSecSSL': 'SSL',
    'optFTPSFTP': 'SFTP', 'optFTPActive': 'Active', 'optFTPPassive': 'Passive',
    'optNothing': 'Do nothing', 'optReschedule': 'Reschedule late groups', 'optRunReschedule': 'Run late groups and reschedule',
    'btnPeriodCancel': 'Cancel', 'btnPeriodUp': 'Up', 'btnPeriodDown': 'Down', 'chkPeriodStart': 'Period start',
    'lblServiceAdmin': 'Only administrators can control the service.', 'Label39': 'Current activity',
    'Label50': 'On-time process groups', 'Label55': 'Late process groups', 'lblHoldProGrp': 'Process groups on hold',
    'Label14': 'Stored reports', 'Label18': 'Right-click for Add, Edit, Preview and Delete.',
    'Label25': '', 'grpClientType': 'Client type', 'grpTransferTo': 'Transfer process groups to',
    'grpUserGeneral': 'User', 'lblUserGroups': 'Process groups', 'Label58': 'Reports allowed',
    'grpServiceSettings': 'Service settings', 'grpServiceCurrStatus': 'Service status', 'GroupBox10': 'Queue depth',
    'GroupBox11': 'At service start', 'GroupBox12': 'Hang time (minutes)', 'GroupBox3': 'Default accounts',
    'GroupBox4': '', 'GroupBox9': '', 'pnlFTPSecurity': '', 'pnlFTPTransMode': '',
    'GroupBox1': 'Licence', 'GroupBox2': 'Modules', 'GroupBox5': 'Version history',
    'GroupBox13': 'Before the value', 'grpPreChange': 'Change digit', 'GroupBox16': 'After the value',
    'grpPostChange': 'Change digit', 'optPreAdd0': 'Add none', 'optPreAdd1': 'Add two digits', 'optPreAdd2': 'Add four digits',
    'optPreChange0': 'Same', 'optPreChange1': 'Down', 'optPreChange2': 'Up', 'optPostAdd0': 'Add none',
    'optPostAdd1': 'Add two digits', 'optPostAdd2': 'Add four digits', 'optPostChange0': 'Same', 'optPostChange1': 'Down',
    'optPostChange2': 'Up', 'Label1': 'Status', 'Label51': 'The service and client status.', 'Label17': 'Registration',
    'Label52': 'The registration of this installation.', 'Label16': 'Event log', 'Label30': 'E-mail accounts',
    'Label37': 'FTP servers', 'Label26': 'Report groups', 'Label13': 'Service', 'Label15': 'General',
    'Label54': 'Report storage', 'Label40': '', 'Label41': 'User maintenance', 'Label42': 'Custom periods',
    'Button2': '', 'Button3': '', 'Button4': '', 'Button5': '',
    'tssSoftwareLevel': 'Software Level', 'tssVersion': 'Version', 'tssClientType': 'Client', 'tssTimeFrom': 'Time',
    'ToolStripStatusLabel4': '', 'tssCopyright': '',
}

# labels given the caption of the control they stand beside
LABEL_FOR_PREFIX = ['txt', 'cmb', 'num', 'lst', 'dt']
PREFIXES = ['cmd', 'btn', 'mnu', 'lbl', 'chk', 'opt', 'grp', 'pnl', 'txt', 'cmb', 'tss', 'num', 'grd', 'trv', 'lst']

FORM_W, FORM_H = 1008, 730      # client size; the code puts the panels at x = 160, Width - 180 wide
PANEL_W = 820
INPUT_KINDS = ('TextBox', 'ComboBox', 'NumericUpDown', 'ListBox', 'DateTimePicker')
BIG_KINDS = ('DataGridView', 'TreeView', 'WebBrowser', 'CrystalReportViewer', 'PictureBox', 'ListBox')
BOX_KINDS = ('GroupBox', 'Panel', 'SplitContainer')
NO_TEXT = ('NavigationPanePanel', 'ContextMenuStrip', 'ToolStripSeparator', 'SplitContainer', 'DataGridView', 'TreeView',
           'PictureBox', 'WebBrowser', 'CrystalReportViewer', 'NumericUpDown', 'ListBox', 'TextBox', 'ComboBox', 'StatusStrip', 'Panel')


def words(name):
    for p in PREFIXES:
        if name.startswith(p) and len(name) > len(p) and name[len(p)].isupper():
            name = name[len(p):]
            break
    return re.sub(r'(?<=[a-z])(?=[A-Z])', ' ', name).replace('_', ' ').strip()


def caption(name):
    if name in TEXTS:
        return TEXTS[name]
    if re.match(r'(Label|GroupBox|Button|Panel)\d+$', name):
        return ''
    return words(name)


def user_interface():
    text = designer_text('UserInterface')
    init = text[text.index('Sub InitializeComponent'):]
    kinds = {n: t.split('.')[-1] for n, t in re.findall(r'Me\.(\w+) = New ([\w.]+)\(', init)}
    children = {}
    for parent, child in re.findall(r'Me\.([\w.]+)\.Controls\.Add\(Me\.(\w+)\)', init):
        children.setdefault(parent, []).append(child)
    applied = re.findall(r'resources\.ApplyResources\(Me\.(\w+), "([^"]+)"\)', init)
    resx = Resx()
    common_entries(text, resx, TEXTS)
    resx.typed('NavigationPane1.TitlePanel.Dock', 'System.Windows.Forms.DockStyle, System.Windows.Forms', 'Top')
    resx.typed('NavigationPane1.TitlePanel.Font', 'System.Drawing.Font, System.Drawing', 'Tahoma, 12pt, style=Bold')
    resx.point('NavigationPane1.TitlePanel.Location', 0, 0)
    resx.size('NavigationPane1.TitlePanel.Size', 155, 26)
    resx.typed('NavigationPane1.TitlePanel.TabIndex', 'System.Int32, mscorlib', '0')

    bounds = {}

    def natural(name):
        kind = kinds.get(name, '')
        cap = caption(name)
        if kind == 'Button':
            return max(90, 8 * len(cap) + 20), 25
        if kind in ('CheckBox', 'RadioButton'):
            return 7 * len(cap) + 30, 22
        if kind == 'Label':
            return max(20, 7 * len(cap) + 10), 20
        if kind == 'NumericUpDown':
            return 90, 20
        if kind == 'ListBox':
            return PANEL_W - 40, 120
        if kind in INPUT_KINDS:
            return 260, 21
        return 120, 22

    def layout(container, width):
        """Places the children of container in rows within width; answers the height used."""
        kids = list(reversed(children.get(container, [])))
        inputs = [k for k in kids if kinds.get(k) in INPUT_KINDS and kinds.get(k) != 'ListBox']
        labels = [k for k in kids if kinds.get(k) == 'Label']
        pair = {}
        if labels and len(labels) == len(inputs):
            pair = dict(zip(labels, inputs))
            for lab, inp in pair.items():
                if caption(lab) == '':
                    TEXTS[lab] = words(inp)
        paired_inputs = set(pair.values())
        top = 22 if kinds.get(container) == 'GroupBox' else 8
        x, y, row_h = 10, top, 0

        def newline():
            nonlocal x, y, row_h
            if x > 10:
                y += row_h + 6
            x, row_h = 10, 0

        for k in kids:
            kind = kinds.get(k, '')
            if k in paired_inputs:
                continue
            if k in pair:
                newline()
                bounds[k] = (10, y + 2, 160, 20)
                w, h = natural(pair[k])
                bounds[pair[k]] = (175, y, min(w, width - 185), h)
                y += h + 8
                continue
            if kind in BOX_KINDS or kind in BIG_KINDS:
                newline()
                w = width - 20
                if kind in ('GroupBox', 'Panel'):
                    h = layout(k, w)
                elif kind == 'SplitContainer':
                    h = 220
                elif kind == 'CrystalReportViewer':
                    h = 420
                elif kind == 'WebBrowser' or kind == 'PictureBox':
                    h = 300
                elif kind == 'ListBox':
                    h = 120
                else:
                    h = 240
                bounds[k] = (10, y, w, h)
                y += h + 8
                continue
            w, h = natural(k)
            w = min(w, width - 20)
            if x + w > width - 10 and x > 10:
                newline()
            bounds[k] = (x, y, w, h)
            x += w + 8
            row_h = max(row_h, h)
        newline()
        return y + 4

    # the main panels: placed and sized by the code; their contents laid out here
    for name in re.findall(r'Me\.Controls\.Add\(Me\.(\w+)\)', init):
        kind = kinds.get(name)
        if name in ('NavigationPane1', 'StatusStrip1'):
            continue
        if kind == 'SplitContainer':
            continue
        h = layout(name, PANEL_W)
        bounds[name] = (160, 0, PANEL_W + 20, max(h, FORM_H - 30))
    # the schedule panel: on-time groups above, late and held groups side by side below
    bounds['pnlSchedule'] = (160, 0, PANEL_W + 20, FORM_H - 30)
    resx.typed('pnlSchedule.Orientation', 'System.Windows.Forms.Orientation, System.Windows.Forms', 'Horizontal')
    layout('pnlSchedule.Panel1', PANEL_W)
    resx.typed('SplitContainer1.Dock', 'System.Windows.Forms.DockStyle, System.Windows.Forms', 'Fill')
    layout('SplitContainer1.Panel1', PANEL_W // 2)
    layout('SplitContainer1.Panel2', PANEL_W // 2)
    for grid, h in (('grdProcessGroup', 330), ('grdLateProcessGroup', 160), ('grdHoldProcessGroup', 160)):
        x, y, w, _ = bounds[grid]
        bounds[grid] = (x, y, w, h)
    for name in ('pnlOptionsService', 'pnlOptionsEmail', 'pnlOptionsFTp', 'pnlOptionsGroups', 'pnlOptionsINI', 'pnlOptionsGeneral',
                 'pnlOptionsPeriods', 'pnlOptionsStatus', 'pnlOptionsReg', 'pnlStoredReports', 'pnlReportStoage',
                 'pnlUserMaintenance', 'pnlBackground'):
        resx.typed(name + '.AutoScroll', 'System.Boolean, mscorlib', 'True')
    # navigation: the pane lays out its own title, buttons and panels; their buttons stack here
    for name, kind in kinds.items():
        if kind == 'NavigationPanePanel':
            layout(name, 155)
    bounds['NavigationPane1'] = (0, 0, 155, FORM_H - 24)

    resx.string('$this.Text', TEXTS['$this'])
    resx.size('$this.ClientSize', FORM_W, FORM_H)
    for control, name in applied:
        kind = kinds.get(control, '')
        if kind not in NO_TEXT:
            resx.string(name + '.Text', caption(control))
        if kind in ('ToolStripMenuItem', 'ToolStripStatusLabel'):
            continue
        if control in bounds:
            x, y, w, h = bounds[control]
            resx.point(name + '.Location', x, y)
            resx.size(name + '.Size', w, h)
    # initial states the code expects
    for name in ('pnlEmailAccounts', 'btnEmailEdit', 'btnEmailDelete', 'btnEmailCancel', 'pnlFTPServers', 'btnFTPEdit',
                 'btnFTPDelete', 'btnPeriodSave', 'btnPeriodCancel'):
        resx.boolean(name + '.Enabled', False)
    for name in ('pnlSchedule', 'pnlStoredReports', 'pnlReportStoage', 'pnlUserMaintenance', 'pnlOptionsGeneral', 'pnlOptionsService',
                 'pnlOptionsEmail', 'pnlOptionsGroups', 'pnlOptionsFTp', 'pnlOptionsINI', 'pnlOptionsStatus', 'pnlOptionsReg',
                 'pnlOptionsPeriods'):
        resx.boolean(name + '.Visible', False)
    for name in ('trvReportList', 'Label58', 'grdUserProcessGroups', 'lblUserGroups', 'grpTransferTo', 'grpUserGeneral',
                 'grpClientType'):
        resx.boolean(name + '.Visible', False)
    resx.typed('txtEmailPassword.PasswordChar', 'System.Char, mscorlib', '*')
    resx.typed('txtFTPPassword.PasswordChar', 'System.Char, mscorlib', '*')
    resx.write(os.path.join(SRC, 'UserInterface.resx'))


STRINGS = {
    'Label95.Text': 'Mass distribution runs this job once for each record that the selected ODBC data source '
                    'returns. Connect to the data source, then choose the records and the fields that fill the job\'s variables.',
}


def main():
    user_interface()
    for form in ('frmStartup', 'frmProcessGroup', 'Form2', 'Job', 'Items', 'Export', 'ReportGroup', 'ReportObject'):
        resx = Resx()
        common_entries(designer_text(form), resx, STRINGS)
        resx.write(os.path.join(SRC, form + '.resx'))


if __name__ == '__main__':
    main()
