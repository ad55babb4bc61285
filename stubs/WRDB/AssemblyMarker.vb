' Stand-in for the maker's WRDB libraries; see WRDB.vbproj.
