Public Enum ClickCondition
    None
    Center
    Head
    Chin
    First
    Second
End Enum

Public Enum DragCondition
    None        'なにもしてない
    Creating    '作成途中
    Created     '作成済（動かしてない）
    Moving      '移動中
    SizingNorth '上ドラッグ
    SizingSouth '下ドラッグ
    SizingEast  '右ドラッグ
    SizingWest  '左ドラッグ
    SizingNE    '右上ドラッグ
    SizingNW    '左上ドラッグ
    SizingSE    '右下ドラッグ
    SizingSW    '左下ドラッグ
    AutoPassport       '証明写真自動
    AutoOriginal       'オリジナル自動
    TiltModify         '傾き補正
    TiltModifyV        '属する頂点の移動
End Enum
